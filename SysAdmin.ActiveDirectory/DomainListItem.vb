' Holds plain text values describing one domain, each an independent auto-implemented string
' property with no validation.
Imports System.DirectoryServices

Public Class DomainListItem

    Public Property Name As String
    Public Property Path As String
    Public Property DomainMode As String


    Public Property fsmoPDC As String
    Public Property fsmoRID As String
    Public Property fsmoINFRA As String
End Class
