Imports System.Data
Imports Mono.Data.Sqlite

''' <summary>
''' Starts the program as a new user would: the exe folder holds the template fileCheck.mdb and no
''' settings folder yet; the main window is created, shown, and its start-up runs.
''' </summary>
Friend Module App

    Public ReadOnly ExeFolder As String = basFile.pGetAppPath()
    Public ReadOnly SettingFolder As String = Path.Combine(ExeFolder, "Setting")
    ''' <summary>
    ''' The user's folder of documents. The program lower-cases the folder paths it registers (Windows
    ''' paths ignore case), so on this machine a registered folder has a lower-case path.
    ''' </summary>
    Public ReadOnly WorkFolder As String = Path.Combine("/tmp", "weldavex_work_" & Process.GetCurrentProcess().Id)

    ''' <summary>Where the xdg-open that FreshMachine puts first on the PATH writes each path it is handed.</summary>
    Public ReadOnly OpenLog As String = WorkFolder & "_opened.log"

    ''' <summary>Clears what earlier starts left and puts the template database beside the exe.</summary>
    Public Sub FreshMachine()
        For Each folder In {SettingFolder, Path.Combine(ExeFolder, "log"), WorkFolder}
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Next
        File.Delete(OpenLog)
        Dim bin = WorkFolder & "_bin"
        If Not Directory.Exists(bin) Then
            Directory.CreateDirectory(bin)
            File.WriteAllText(Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> " & OpenLog & vbLf)
            Process.Start("chmod", "+x " & Path.Combine(bin, "xdg-open")).WaitForExit()
            Environment.SetEnvironmentVariable("PATH", bin & ":" & Environment.GetEnvironmentVariable("PATH"))
        End If
        Directory.CreateDirectory(WorkFolder)
        Dim template = Path.Combine(ExeFolder, "fileCheck.mdb")
        If File.Exists(template) Then File.Delete(template)
        SqliteConnection.CreateFile(template)
        Using conn As New SqliteConnection("Data Source=" & template)
            conn.Open()
            Using cmd = conn.CreateCommand()
                cmd.CommandText = File.ReadAllText(Path.Combine(ExeFolder, "fileCheck.sql"))
                cmd.ExecuteNonQuery()
            End Using
        End Using
        basFileCheck.pbolConnectDBSQLServer = False
    End Sub

    ''' <summary>Opens the main window and waits for its start-up (Shown) to finish.</summary>
    Public Function StartMain() As frmFileCheck
        Dim frm As New frmFileCheck
        frm.Show()
        Pump(1500)
        Return frm
    End Function

    ''' <summary>A fresh machine, then the main window.</summary>
    Public Function FirstStart() As frmFileCheck
        FreshMachine()
        Return StartMain()
    End Function

    ''' <summary>Drops files or folders onto a control: calls the form's DragDrop handler as Windows Forms does.</summary>
    Public Sub Drop(frm As Form, handler As String, ParamArray paths() As String)
        Dim data As New DataObject(DataFormats.FileDrop, paths)
        Ui.Fire(frm, handler, New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    ''' <summary>Registers a folder by dropping it onto the folder list, and selects it.</summary>
    Public Sub RegisterFolder(frm As frmFileCheck, folder As String)
        Drop(frm, "LstFolder_DragDrop", folder)
        Pump()
    End Sub

    ''' <summary>A first start with these files made in the work folder (.xlsx ones as workbooks), registered and scanned.</summary>
    Public Function Scanned(ParamArray files() As String) As frmFileCheck
        Dim main = App.FirstStart()
        For Each f In files
            If f.EndsWith(".xlsx") Then
                Using book As New ClosedXML.Excel.XLWorkbook()
                    book.AddWorksheet("s").Cell(1, 1).Value = f
                    book.SaveAs(Path.Combine(App.WorkFolder, f))
                End Using
            Else
                App.MakeFile(f)
            End If
        Next
        App.RegisterFolder(main, App.WorkFolder)
        main.CmdSerch.PerformClick()
        Ui.Pump()
        Return main
    End Function

    ''' <summary>The paths handed to xdg-open since the fresh start, once count of them arrived or after 10 s (each runs apart, in any order).</summary>
    Public Function Opened(count As Integer) As String()
        Dim until = Now.AddSeconds(10)
        Do
            Dim lines = If(File.Exists(OpenLog), File.ReadAllLines(OpenLog), {})
            If lines.Length >= count OrElse Now > until Then Return lines
            Pump(100)
        Loop
    End Function

    ''' <summary>Stores folder 1's default status definitions, as the program does, with these colour columns set.</summary>
    Public Sub StatusColours(assignments As String)
        Dim div As New basFileCheck.pinfStatusDiv
        basFileCheck.pSetDivDefault(div)
        div.strFolderId = "1"
        basFileCheck.pMDBInsertM_DIV(div)
        Query("update M_DIV set " & assignments)
    End Sub

    ''' <summary>Makes a file with the given text under the work folder, and its folders.</summary>
    Public Function MakeFile(relative As String, Optional text As String = "x") As String
        Dim full = Path.Combine(WorkFolder, relative)
        Directory.CreateDirectory(Path.GetDirectoryName(full))
        File.WriteAllText(full, text)
        Return full
    End Function

    ''' <summary>Reads rows of the program's database file directly.</summary>
    Public Function Query(sql As String) As List(Of Object())
        Return Query(New SqliteConnection("Data Source=" & Path.Combine(SettingFolder, "fileCheck.mdb")), sql)
    End Function

    ''' <summary>Reads rows through a connection of its own, which it closes.</summary>
    Public Function Query(conn As Common.DbConnection, sql As String) As List(Of Object())
        Dim rows As New List(Of Object())
        Using conn
            conn.Open()
            Using cmd = conn.CreateCommand()
                cmd.CommandText = sql
                Using rd = cmd.ExecuteReader()
                    While rd.Read()
                        Dim row(rd.FieldCount - 1) As Object
                        rd.GetValues(row)
                        rows.Add(row)
                    End While
                End Using
            End Using
        End Using
        Return rows
    End Function

End Module
