' Shared helpers for XML literal and axis expressions, built only when the _MyType constant is not
' "Empty". The Value and AttributeValue properties read or write just the first element of a
' sequence, and CreateAttribute skips null values. CreateNamespaceAttribute tags each namespace
' declaration with its XNamespace as an annotation. RemoveNamespaceAttributes relies on that tag
' to drop declarations already in scope and to collect the rest into a shared list. The nested
' closure carries the same scope and list across many items.
#If _MyType <> "Empty" Then

Namespace My
    ''' <summary>
    ''' Used for internal module definitions for XML literal namespace imports
    ''' </summary>
    ''' <remarks></remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Partial Friend NotInheritable Class InternalXmlHelper
        ''' <summary>
        ''' The private constructor keeps the class from being instantiated; the class's own methods
        ''' and properties are all Shared.
        ''' </summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Only the first element counts. The getter returns its Value, or Nothing for an empty
        ''' sequence, and the setter changes that element alone, doing nothing when the sequence is
        ''' empty.
        ''' </summary>
        Public Shared Property Value(ByVal source As System.Collections.Generic.IEnumerable(Of Xml.Linq.XElement)) As String
            Get
                For Each item As Xml.Linq.XElement In source
                    Return item.Value
                Next
                Return Nothing
            End Get
            Set(ByVal value As String)
                For Each item As Xml.Linq.XElement In source
                    item.Value = value
                    Exit For
                Next
            End Set
        End Property

        Public Shared Property AttributeValue(ByVal source As System.Collections.Generic.IEnumerable(Of Xml.Linq.XElement), ByVal name As Xml.Linq.XName) As String
            Get
                For Each item As Xml.Linq.XElement In source
                    ' Converting the XAttribute to String gives Nothing when the first element
                    ' lacks the attribute. The setter's SetAttributeValue removes the attribute
                    ' when value is Nothing.
                    Return CType(item.Attribute(name), String)
                Next
                Return Nothing
            End Get
            Set(ByVal value As String)
                For Each item As Xml.Linq.XElement In source
                    item.SetAttributeValue(name, value)
                    Exit For
                Next
            End Set
        End Property

        ''' <summary>
        ''' In this single-element form, reading gives Nothing when the attribute is absent, and
        ''' setting Nothing removes it.
        ''' </summary>
        Public Shared Property AttributeValue(ByVal source As Xml.Linq.XElement, ByVal name As Xml.Linq.XName) As String
            Get
                Return CType(source.Attribute(name), String)
            End Get
            Set(ByVal value As String)
                source.SetAttributeValue(name, value)
            End Set
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
        Public Shared Function CreateAttribute(ByVal name As Xml.Linq.XName, ByVal value As Object) As Xml.Linq.XAttribute
            ' A Nothing value yields no attribute, and XML constructors ignore Nothing content, so
            ' the attribute is simply omitted.
            If value Is Nothing Then
                Return Nothing
            End If
            Return New Xml.Linq.XAttribute(name, value)
        End Function

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
        Public Shared Function CreateNamespaceAttribute(ByVal name As Xml.Linq.XName, ByVal ns As Xml.Linq.XNamespace) As Xml.Linq.XAttribute
            Dim a As New Xml.Linq.XAttribute(name, ns.NamespaceName)
            ' The annotation marks this declaration as one RemoveNamespaceAttributes may drop or
            ' hoist; declarations without it are left untouched.
            a.AddAnnotation(ns)
            Return a
        End Function

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
        Public Shared Function RemoveNamespaceAttributes(ByVal inScopePrefixes As String(), ByVal inScopeNs As Xml.Linq.XNamespace(), ByVal attributes As System.Collections.Generic.List(Of Xml.Linq.XAttribute), ByVal obj As Object) As Object
            If obj Is Nothing Then Return Nothing

            Dim elem As Xml.Linq.XElement
            ' Dispatches on type: an element goes to the element overload, any other enumerable
            ' goes to the IEnumerable overload, and everything else is returned unchanged.
            elem = TryCast(obj, Xml.Linq.XElement)
            If Not elem Is Nothing Then
                Return RemoveNamespaceAttributes(inScopePrefixes, inScopeNs, attributes, elem)
            End If

            Dim objs As System.Collections.IEnumerable
            objs = TryCast(obj, System.Collections.IEnumerable)
            If Not objs Is Nothing Then
                Return RemoveNamespaceAttributes(inScopePrefixes, inScopeNs, attributes, objs)
            End If

            Return obj
        End Function

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
        Public Shared Function RemoveNamespaceAttributes(ByVal inScopePrefixes As String(), ByVal inScopeNs As Xml.Linq.XNamespace(), ByVal attributes As System.Collections.Generic.List(Of Xml.Linq.XAttribute), ByVal e As Xml.Linq.XElement) As Xml.Linq.XElement
            If e Is Nothing Then Return Nothing

            ' Each attribute's successor is read before any Remove call, because removing an
            ' attribute unlinks it and NextAttribute would then be lost.
            Dim a As Xml.Linq.XAttribute = e.FirstAttribute
            While Not a Is Nothing
                Dim [next] As Xml.Linq.XAttribute = a.NextAttribute
                If a.IsNamespaceDeclaration Then
                    Dim ns As Xml.Linq.XNamespace = a.Annotation(Of Xml.Linq.XNamespace)()
                    Dim prefix As String = a.Name.LocalName()
                    ' Example: with in-scope prefix "x" bound to urn:a, an annotated
                    ' xmlns:x="urn:a" is removed as redundant, xmlns:x="urn:b" stays because it
                    ' rebinds the prefix, and xmlns:y="urn:c" falls through to the checks below.
                    If Not ns Is Nothing Then
                        If Not inScopePrefixes Is Nothing AndAlso Not inScopeNs Is Nothing Then
                            For i As Integer = 0 To inScopePrefixes.Length - 1
                                Dim p As String = inScopePrefixes(i)
                                Dim n As Xml.Linq.XNamespace = inScopeNs(i)
                                If prefix.Equals(p) Then
                                    If ns = n Then
                                        a.Remove()
                                    End If

                                    ' Setting a to Nothing ends handling of this declaration once
                                    ' its prefix is found, whether or not it was removed.
                                    a = Nothing
                                    Exit For
                                End If
                            Next
                        End If

                        If Not a Is Nothing Then
                            If Not attributes Is Nothing Then
                                ' Declarations already collected from earlier elements are matched
                                ' the same way, so a second xmlns:y="urn:c" is removed once the
                                ' first has been collected.
                                For i As Integer = 0 To attributes.Count - 1
                                    Dim otherAttr As Xml.Linq.XAttribute = attributes(i)
                                    Dim p As String = otherAttr.Name.LocalName()
                                    Dim n As Xml.Linq.XNamespace = otherAttr.Annotation(Of Xml.Linq.XNamespace)()
                                    If Not n Is Nothing AndAlso prefix.Equals(p) Then
                                        If ns = n Then
                                            a.Remove()
                                        End If

                                        a = Nothing
                                        Exit For
                                    End If
                                Next
                            End If
                        End If

                        ' A declaration not matched anywhere is moved off the element into the
                        ' shared list, so later elements treat it as declared.
                        If Not a Is Nothing Then
                            a.Remove()
                            attributes.Add(a)
                        End If
                    End If
                End If

                a = [next]
            End While
            Return e
        End Function

        ''' <summary>
        ''' Holds the scope arrays and the shared list so each item can be processed with the same
        ''' arguments, one call per element or object.
        ''' </summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private NotInheritable Class RemoveNamespaceAttributesClosure
            Private ReadOnly m_inScopePrefixes As String()
            Private ReadOnly m_inScopeNs As Xml.Linq.XNamespace()
            Private ReadOnly m_attributes As System.Collections.Generic.List(Of Xml.Linq.XAttribute)

            <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
            Friend Sub New(ByVal inScopePrefixes As String(), ByVal inScopeNs As Xml.Linq.XNamespace(), ByVal attributes As System.Collections.Generic.List(Of Xml.Linq.XAttribute))
                m_inScopePrefixes = inScopePrefixes
                m_inScopeNs = inScopeNs
                m_attributes = attributes
            End Sub

            <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
            Friend Function ProcessXElement(ByVal elem As Xml.Linq.XElement) As Xml.Linq.XElement
                Return RemoveNamespaceAttributes(m_inScopePrefixes, m_inScopeNs, m_attributes, elem)
            End Function

            ''' <summary>
            ''' Unlike the top-level object overload, enumerables are not unpacked here; anything
            ''' but an element passes through unchanged.
            ''' </summary>
            <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
            Friend Function ProcessObject(ByVal obj As Object) As Object
                Dim elem As Xml.Linq.XElement = TryCast(obj, Xml.Linq.XElement)
                If Not elem Is Nothing Then
                    Return RemoveNamespaceAttributes(m_inScopePrefixes, m_inScopeNs, m_attributes, elem)
                End If

                Return obj
            End Function
        End Class
    End Class
End Namespace

#End If
