' Adds one public Boolean field to the partial module MainMenuModule.
Option Explicit On
Imports System.IO.Compression
Imports System.Data.SqlClient
Partial Module MainMenuModule
    ''' <summary>
    ''' Module members are shared project-wide; this starts as False.
    ''' </summary>
    Public sssss As Boolean
End Module
