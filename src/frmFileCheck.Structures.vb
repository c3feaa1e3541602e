' Declares two private structures for the form: one holds a folder id, a file-name search string
' and a count, and the other holds a folder's names, flags, list number, title and id.
Option Strict Off
Option Explicit On

Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices 'DLLインポートする時はこっちを使う
Imports System.Globalization 'カレンダー
Imports System.Management
Imports DSOFile

Partial Public Class frmFileCheck
    Inherits System.Windows.Forms.Form

    Private Structure minfFile
        Public strFolderId As String
        Public strFile_namefind As String
        Public lngCount As Long
    End Structure

    ''' <summary>
    ''' As a Structure, assigning it or passing it ByVal copies its fields, so changes to the copy
    ''' leave the original unchanged.
    ''' </summary>
    Private Structure minfFolderInfo
        Public strFolderName As String
        Public strFolderNameLast As String
        Public intInvalidflg As Integer
        Public intListNo As Integer
        Public strTitle As String
        Public lngFolderid As Long
        Public intReadOnlyflg As Integer
    End Structure

End Class
