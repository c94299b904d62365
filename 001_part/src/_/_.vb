Imports System.Data.SqlClient
Imports InsERT
Namespace 퇎
Public Class 톙
    Public 톤 As Integer
    Public 퇇 As Integer
    Public 톒 As String
    Public 퇨 As Boolean
    Public 텳 As String = a.f.퇎()
    Public 퇟 As Integer
    Public 퇡 As String
    Public 퇅 As Integer
    Public 톪 As Integer
    Public 톲 As Integer = 1
    Public 퇢 As String
    Public 퇏 As Integer = 0
    Public 퇘 As Integer
    Public 톏 As Integer
    Public 텼 As Date
    Public 퇛 As Date
    Public 톕 As Boolean
    Public 톄 As String = a.f.퇎()
    Public 텹 As Integer
    Public 퇃 As Integer
    Public 톌 As String
    Public 토 As String
    Public 톫 As Integer
    Public 텽 As String = a.f.퇎()
    Public 퇪 As Boolean = False
    Public 퇥 As Boolean = False
    Public 톿 As Date
    Public 텴 As Boolean
    Public 퇕 As String = a.f.퇎()
    Public 텸 As Boolean
    Public 텻 As String
    Public 톶 As Boolean
    Public 톁 As Integer
    Public 톐 As Boolean
    Public 퇝 As New List(Of String)
    End Class
End Namespace
