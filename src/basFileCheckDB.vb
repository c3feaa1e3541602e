' Brings the program's Access database file, fileCheck.mdb, up to the table and column layout the
' rest of the code reads and writes, and returns success or failure to the caller. pChkTableField
' first finds the file in the settings folder, or moves it there from the executable's folder,
' then opens it through the Jet OLE DB provider and binds an ADOX catalog to that connection. It
' passes the connection and catalog to a fixed series of steps: AddTableTo functions that create
' whole tables only when the catalog lacks them, then AppendField functions that add only the
' columns a table is missing. Column additions are described by arrays of minfTableColumns filled
' by the Set subs and compared by name against each table's existing columns. Tables are created
' before columns are added because T_FOLDER3, made in this same run, then has columns appended to
' it.
Option Strict Off
Option Explicit On 

Module basFileCheckDB

    ''' <summary>
    ''' Describes one column a step expects a table to have. A Set sub fills the name, type and
    ''' size, and the matching loop sets bolFind once the table already has that name. Entries still
    ''' unfound become new ADOX columns.
    ''' </summary>
    Private Structure minfTableColumns
        ''' <summary>
        ''' Set to True by the matching loop when the table already has a column with this name.
        ''' Entries left False are the ones appended.
        ''' </summary>
        Public bolFind As Boolean
        ''' <summary>
        ''' No routine in this module reads or sets this flag.
        ''' </summary>
        Public bolPKey As Boolean
        ''' <summary>
        ''' True makes an appended column get adColFixed instead of adColNullable. No Set sub here
        ''' sets it, so every column they describe is added as nullable.
        ''' </summary>
        Public bolNotNull As Boolean
        ''' <summary>
        ''' Compared with ADOX Column.Name to decide whether the column exists. It becomes the new
        ''' column's name when the column is missing.
        ''' </summary>
        Public strColumName As String
        ''' <summary>
        ''' ADOX type given to the new column. Entries that leave it unset keep the enum's zero
        ''' value.
        ''' </summary>
        Public enumType As ADOX.DataTypeEnum
        ''' <summary>
        ''' Copied into DefinedSize. Integer and date entries usually leave it at 0, so only text
        ''' entries carry a real length, such as 50 or 250.
        ''' </summary>
        Public intSize As Integer
    End Structure


    '********************************************************************************
    '* [機能]
    '*   データベースのテーブル・フィールドを確認し、不足分を追加する
    '* [引数]
    '*   なし
    '*
    '* [戻値]
    '*   成功 :basComm.eRetCode.success
    '*   失敗 :basComm.eRetCode.failed
    '*
    '********************************************************************************
    Public Function pChkTableField() As basComm.eRetCode

        ' Starts as failed, so every Exit Function below returns failed. Success is assigned only
        ' as the last statement, after the connection has closed without an exception.
        pChkTableField = basComm.eRetCode.failed

        Dim strMessage As String = ""
        Dim strPathDB As String = ""
        Dim strDBConnect As String = ""
        Dim intRet As Integer = 0
        ' Folder from the application settings, which is the preferred home of the database file.
        ' pAdd_PathFileNet joins it with the file name a few lines below.
        Dim strPath As String = basFile.pGetPathAppSetting()

        ' The connection is opened once and shared by every step below. The catalog is bound to
        ' it, so all schema reads and changes go through this one open file.
        Dim objDBADO As ADODB.Connection = New ADODB.Connection()
        Dim objCat As ADOX.Catalog = New ADOX.Catalog()
        Dim objTbl As ADOX.Table = New ADOX.Table()

        Dim strAppExePath As String = basFile.pGetAppPath()
        ' Second place the file may be: beside the executable. It is used only when the settings
        ' folder has no copy.
        Dim strPathOld As String = basFile.pAdd_PathFileNet(strAppExePath, "fileCheck.mdb")
        ' True only once a file is confirmed at strPathDB. Every later step works on that path and
        ' never on strPathOld.
        Dim bolFind As Boolean = False

        '格納フォルダ名称
        strPathDB = basFile.pAdd_PathFileNet(strPath, "fileCheck.mdb")

        ' First check is the settings folder. If the file is there, the executable's folder is not
        ' examined at all.
        basComm.pRetVal = basFile.pChk_File(strPathDB)
        If basComm.pRetVal = basComm.eRetCode.failed Then

            ' Fallback lookup beside the executable, reached only when the settings folder lacks
            ' the file.
            basComm.pRetVal = basFile.pChk_File(strPathOld)
            ' With neither copy present, bolFind stays False and the function returns failed
            ' without any message. Only a failed move reports to the user.
            If basComm.pRetVal = basComm.eRetCode.failed Then

            Else

                ' The settings folder may not exist yet, so it is created before the file is moved
                ' into it.
                basFile.pCreateFolder(strPath)

                ' Moves rather than copies, so afterwards only the settings-folder copy remains to
                ' be found on later runs.
                basFile.pFileMove(strPathOld, strPathDB)

                ' The move is confirmed by checking the destination again, not through a return
                ' value. bolFind is set only if the file really arrived.
                basComm.pRetVal = basFile.pChk_File(strPathDB)
                If basComm.pRetVal = basComm.eRetCode.failed Then
                    '失敗
                    strMessage = "指定のファイルが存在していません."
                    strMessage = strMessage & ControlChars.CrLf & "管理者に連絡してください."
                    ' Warns that the named file does not exist and asks the user to contact the
                    ' administrator. The function then leaves through the bolFind guard below.
                    MessageBox.Show(strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    ' File is now in the settings folder. Processing continues with strPathDB.
                    bolFind = True
                End If


            End If
        Else

            ' The file was already in the settings folder, so nothing is moved.
            bolFind = True

        End If

        ' Both the "no file anywhere" case and the "move did not arrive" case end here with
        ' failed.
        If Not bolFind Then

            Exit Function

        End If

        'DB接続文字列
        strDBConnect = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & strPathDB & ";"

        'データベース接続
        Try
            ' The connection string names the Jet 4.0 OLE DB provider and strPathDB as its data
            ' source. A missing provider or a locked or damaged file throws here, and the Catch
            ' below shows the error.
            objDBADO.Open(strDBConnect)

            ' ADOX needs an open connection as ActiveConnection before it can list tables or
            ' append tables and columns. The steps that follow run in a fixed order. M_BOOKMARK,
            ' M_COMMENT_STATUS, M_FILE_TYPE, T_FILECOMMNET_EXT, T_FOLDER3, M_EXTEND,
            ' M_EXTEND_LIST, M_EXCLUSION_FOLDER and M_EXCLUSION_EXTEND are created when absent.
            ' Columns are then added to M_BOOKMARK, T_FILEINFO, M_FOLDER, T_FOLDER, M_DIV,
            ' T_FOLDER3, INI_SETTING and T_EXTEND. Each result is stored in basComm.pRetVal, and
            ' the next step runs whatever that value is.
            objCat.ActiveConnection = objDBADO

            '***********************************************************************************
            'Ver.1.0.1.0
            ''--テーブルの存在確認(m_bookmark)
            basComm.pRetVal = AddTableToM_BOOKMARK(objDBADO, objCat)
            ''--テーブルの存在確認(m_COMMENT_STATUS)
            basComm.pRetVal = AddTableToM_COMMENT_STATUS(objDBADO, objCat)
            ''--テーブルの存在確認(M_FILE_TYPE)
            basComm.pRetVal = AddTableToM_FILE_TYPE(objDBADO, objCat)
            ''--テーブルの存在確認(T_FILECOMMNET_EXT)
            basComm.pRetVal = AddTableToT_FILECOMMNET_EXT(objDBADO, objCat)
            '***********************************************************************************
            'Ver.1.0.7.0
            ''--テーブルの存在確認(T_FOLDER3)
            basComm.pRetVal = AddTableToT_FOLDER3(objDBADO, objCat)
            ''--テーブルの存在確認(M_EXTEND)
            basComm.pRetVal = AddTableToM_EXTEND(objDBADO, objCat)
            ''--テーブルの存在確認(M_EXTEND_LIST)
            basComm.pRetVal = AddTableToM_EXTEND_LIST(objDBADO, objCat)
            ''--テーブルの存在確認(M_EXCLUSION_FOLDER)
            basComm.pRetVal = AddTableToM_EXCLUSION_FOLDER(objDBADO, objCat)
            ''--テーブルの存在確認(M_EXCLUSION_EXTEND)
            basComm.pRetVal = AddTableToM_EXCLUSION_EXTEND(objDBADO, objCat)
            '***********************************************************************************
            'Ver.1.0.1.0
            'T_FILEINFO

            '--m_bookmarkに追加フィールドを持たせる <- M_BOOKMARK.invalid_flg
            basComm.pRetVal = AppendField2M_BOOKMARK(objCat)
            '--T_FILEINFOに追加フィールドを持たせる <- T_FILEINFO.Field(しおり, 状態番号, FILE_READONLY_CHANGE, FILE_FIND_FLG_TEMP, FILE_TYPE_NO, REF_FILE_FULL, BOOK_MARK_NM)
            basComm.pRetVal = AppendField2T_FILEINFO(objCat)
            '--Field追加 <- M_FOLDER(コメント移行フラグ)
            basComm.pRetVal = AppendField2M_FOLDER(objCat)
            '--Field追加 <- T_FOLDER(FILE_FOLDERNAME3など)
            basComm.pRetVal = AppendField2T_FOLDER(objCat)
            '--Field追加 <- M_DIV(DIV01_COLOR, DIV02_COLOR など)
            basComm.pRetVal = AppendField2M_DIV(objCat)

            '***********************************************************************************
            'Ver.1.0.7.0
            '--Field追加 <- T_FOLDER3(状態番号, 開始日時, 完了日時)
            basComm.pRetVal = AppendField2T_FOLDER3(objCat)
            '--Field追加 <- INI_SETTING(FILE_SAKURA_EXE, OPEN_BAT_FILE_SAKURA_FLG)
            basComm.pRetVal = AppendField2INI_SETTING(objCat)
            '--Field追加 <- T_EXTEND(INVALID_FLG)
            basComm.pRetVal = AppendField2T_EXTEND(objCat)

            ' Releases the catalog reference before closing the connection it is bound to.
            objCat = Nothing

            ' Closes the shared connection only on the normal path. The Catch branch returns
            ' without reaching this call.
            objDBADO.Close()

        Catch ex As Exception
            ' Each step already traps the errors from its own catalog work and shows its own
            ' message. Exceptions that reach here end the whole check at once, and the steps after
            ' the failing point do not run.
            strMessage = "pChkTableField.でエラーがありました."
            strMessage = strMessage & ControlChars.CrLf & " " & ex.Message
            MessageBox.Show(strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Function
        End Try

        ' Dropped only after a normal close. This is followed by the one success assignment in the
        ' function.
        objDBADO = Nothing

        ' Success means the file was found, opened, and passed through every step without an
        ' exception escaping to this function.
        pChkTableField = basComm.eRetCode.success

    End Function

#Region "テーブル生成"

    ''=====================================================================================                                                
    '' 機能     T_FILECOMMNET_EXT追加
    '' 入力     objDBADO        データコネクトクラス
    ''          objCat          データカタログクラス
    '' 戻り値   成功            :basComm.eRetCode.success
    ''          失敗            :basComm.eRetCode.failed
    ''=====================================================================================
    Private Function AddTableToT_FILECOMMNET_EXT(ByVal objDBADO As ADODB.Connection, _
                                                 ByVal objCat As ADOX.Catalog) As basComm.eRetCode

        ' Creates T_FILECOMMNET_EXT when the catalog lacks it. The key is (file_id, ren_no), with
        ' ren_no an auto-number. An existing table is left exactly as it is, with no column
        ' comparison.
        AddTableToT_FILECOMMNET_EXT = basComm.eRetCode.failed


        Dim objRs As ADODB.Recordset = Nothing
        Dim objTbl As ADOX.Table = Nothing
        Dim objCol As ADOX.Column = Nothing
        Dim objKey As ADOX.Key

        Dim bolTableCheck As Boolean = False
        Dim bolTableCreate As Boolean = False
        Dim strMessage As String = ""

        Dim uSqlColumns() As minfTableColumns = Nothing

        '--T_FILECOMMNET_EXTテーブルが存在するかをチェック　テーブルがあればそのまま終了
        Try
            objTbl = New ADOX.Table()
            ' Tables.Item throws when no table has this name. The Catch branch is therefore the
            ' "table missing" signal, and any other error raised here is read the same way.
            objTbl = objCat.Tables.Item("T_FILECOMMNET_EXT")
            bolTableCheck = True

            bolTableCreate = True

        Catch ex As Exception
            bolTableCheck = False
        Finally
            objTbl = Nothing
        End Try

        ' An existing table ends the function at once. Later schema changes to it must go through
        ' an AppendField step.
        If bolTableCheck = True Then Exit Function

        Try
            objTbl = New ADOX.Table()
            ' The table object is built in memory first. Nothing is written to the file until
            ' Tables.Append near the end, so an error before that leaves the database unchanged.
            objTbl.Name = "T_FILECOMMNET_EXT"
            objTbl.Columns.Append("file_id", ADOX.DataTypeEnum.adInteger)
            ' Ties the new table to the catalog before ren_no is added. ADOX exposes provider
            ' properties such as AutoIncrement only on columns whose table has a parent catalog.
            objTbl.ParentCatalog = objCat

            objCol = New ADOX.Column()
            ' ren_no becomes the Jet auto-number, so each row gets a new number and (file_id,
            ' ren_no) stays unique even when one file_id has many rows.
            objCol.Name = "ren_no"
            objCol.Type = ADOX.DataTypeEnum.adInteger
            objTbl.Columns.Append(objCol, ADOX.DataTypeEnum.adVarWChar)
            'オートナンバーに設定
            objTbl.Columns("ren_no").Properties("AutoIncrement").Value = True

            ' Text columns take their maximum length from the third argument. For example,
            ' comment1 holds up to 50 characters and status up to 20.
            objTbl.Columns.Append("comment1", ADOX.DataTypeEnum.adVarWChar, 50)
            objCol = New ADOX.Column()
            objCol.Name = "comment2"
            objCol.Type = ADOX.DataTypeEnum.adVarWChar
            objCol.DefinedSize = 50
            objCol.Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns.Append(objCol, ADOX.DataTypeEnum.adVarWChar)

            objTbl.Columns.Append("status", ADOX.DataTypeEnum.adVarWChar, 20)
            objTbl.Columns.Append("invalid_flg", ADOX.DataTypeEnum.adInteger)
            ' mk_ and up_ columns record creation and update time, login user and computer. The
            ' same six-column block is repeated in most tables this module creates.
            objTbl.Columns.Append("mk_date", ADOX.DataTypeEnum.adDate)
            objTbl.Columns.Append("up_date", ADOX.DataTypeEnum.adDate)
            objTbl.Columns.Append("mk_loginuser", ADOX.DataTypeEnum.adVarWChar, 100)
            objTbl.Columns.Append("up_loginuser", ADOX.DataTypeEnum.adVarWChar, 100)
            objTbl.Columns.Append("mk_computer", ADOX.DataTypeEnum.adVarWChar, 100)
            objTbl.Columns.Append("up_computer", ADOX.DataTypeEnum.adVarWChar, 100)
            ''NULL許可カラムの設定
            objTbl.Columns("comment1").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            ' Only the columns listed in this block are declared nullable. file_id and ren_no keep
            ' their default attributes, as the primary key requires.
            objTbl.Columns("comment2").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("status").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("invalid_flg").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("mk_date").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("up_date").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("mk_loginuser").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("up_loginuser").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("mk_computer").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("up_computer").Attributes = ADOX.ColumnAttributesEnum.adColNullable

            '主キーを設定する場合
            objKey = New ADOX.Key()
            ' A composite primary key. A row is rejected only when both file_id and ren_no repeat
            ' an existing pair.
            With objKey
                .Name = "PrimaryKey"
                .Columns.Append("file_id", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("ren_no", ADOX.DataTypeEnum.adVarWChar)
            End With
            objTbl.Keys.Append(objKey, ADOX.KeyTypeEnum.adKeyPrimary)

            ' Writes the table, its columns and its key into the database file in one call. If it
            ' throws, no part of the table is created.
            objCat.Tables.Append(objTbl)

            bolTableCreate = True

        Catch ex As Exception
            ' The message carries this step's name and the provider's text. The function then
            ' returns failed, and pChkTableField moves on to the next step.
            strMessage = "AddT_FILECOMMNET_EXT.でエラーがありました."
            strMessage = strMessage & ControlChars.CrLf & " " & ex.Message
            MessageBox.Show(strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Function

        End Try

        If bolTableCreate = False Then Exit Function

        SetTFILECOMMNET_EXTColumns(uSqlColumns)


    End Function

    ''=====================================================================================                                                
    '' 機能     T_FOLDER3追加
    '' 入力     objDBADO        データコネクトクラス
    ''          objCat          データカタログクラス
    '' 戻り値   成功            :basComm.eRetCode.success
    ''          失敗            :basComm.eRetCode.failed
    ''=====================================================================================
    Private Function AddTableToT_FOLDER3(ByVal objDBADO As ADODB.Connection, _
                                         ByVal objCat As ADOX.Catalog) As basComm.eRetCode

        ' Creates T_FOLDER3 when missing, keyed on (FOLDER_ID, FILE_FOLDERNAME3). Its 状態番号, 開始日時
        ' and 完了日時 columns are added by AppendField2T_FOLDER3, which pChkTableField runs after
        ' this table exists.
        AddTableToT_FOLDER3 = basComm.eRetCode.failed


        Dim objRs As ADODB.Recordset = Nothing
        Dim objTbl As ADOX.Table = Nothing
        Dim objCol As ADOX.Column = Nothing
        Dim objKey As ADOX.Key

        Dim bolTableCheck As Boolean = False
        Dim bolTableCreate As Boolean = False
        Dim strMessage As String = ""

        Dim uSqlColumns() As minfTableColumns = Nothing

        '--T_FOLDER3テーブルが存在するかをチェック　テーブルがあればそのまま終了
        Try
            objTbl = New ADOX.Table()
            ' Same existence probe as the other table steps. A throw from Item means the table is
            ' absent and must be built.
            objTbl = objCat.Tables.Item("T_FOLDER3")
            bolTableCheck = True

            bolTableCreate = True

        Catch ex As Exception
            bolTableCheck = False
        Finally
            objTbl = Nothing
        End Try

        ' A T_FOLDER3 that already exists is kept as is. Any missing later columns are supplied by
        ' AppendField2T_FOLDER3.
        If bolTableCheck = True Then Exit Function

        Try
            objTbl = New ADOX.Table()
            objTbl.Name = "T_FOLDER3"
            '主キー
            objTbl.Columns.Append("FOLDER_ID", ADOX.DataTypeEnum.adInteger)
            ' Up to 250 characters, and part of the primary key. Every row therefore needs a value
            ' here, and each folder name may appear once per FOLDER_ID.
            objTbl.Columns.Append("FILE_FOLDERNAME3", ADOX.DataTypeEnum.adVarWChar, 250)
            ' Count-style integer columns. They are made nullable below, so rows may leave them
            ' empty.
            objTbl.Columns.Append("ファイル数", ADOX.DataTypeEnum.adInteger)
            objTbl.Columns.Append("階層数3", ADOX.DataTypeEnum.adInteger)
            objTbl.Columns.Append("COMMENT", ADOX.DataTypeEnum.adVarWChar, 100)
            objTbl.Columns.Append("invalid_flg", ADOX.DataTypeEnum.adInteger)
            objTbl.Columns.Append("mk_date", ADOX.DataTypeEnum.adDate)
            objTbl.Columns.Append("up_date", ADOX.DataTypeEnum.adDate)
            objTbl.Columns.Append("mk_loginuser", ADOX.DataTypeEnum.adVarWChar, 100)
            objTbl.Columns.Append("up_loginuser", ADOX.DataTypeEnum.adVarWChar, 100)
            objTbl.Columns.Append("mk_computer", ADOX.DataTypeEnum.adVarWChar, 100)
            objTbl.Columns.Append("up_computer", ADOX.DataTypeEnum.adVarWChar, 100)

            ' Set after the columns are appended. No provider property is touched in this table,
            ' so the position of this assignment has no effect here.
            objTbl.ParentCatalog = objCat
            ''NULL許可カラムの設定
            objTbl.Columns("ファイル数").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            ' FOLDER_ID and FILE_FOLDERNAME3 are not in this block, so they stay non-nullable as
            ' key columns.
            objTbl.Columns("階層数3").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("COMMENT").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("invalid_flg").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("mk_date").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("up_date").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("mk_loginuser").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("up_loginuser").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("mk_computer").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("up_computer").Attributes = ADOX.ColumnAttributesEnum.adColNullable

            '主キーを設定する場合
            objKey = New ADOX.Key()
            With objKey
                .Name = "PrimaryKey"
                ' Only names matter when listing key columns. The key refers to columns already
                ' appended above, and Keys.Append would fail if one were missing.
                .Columns.Append("FOLDER_ID", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("FILE_FOLDERNAME3", ADOX.DataTypeEnum.adVarWChar)
            End With
            objTbl.Keys.Append(objKey, ADOX.KeyTypeEnum.adKeyPrimary)

            ' Commits the new table to the file. Before this call the column additions in
            ' AppendField2T_FOLDER3 would fail because the table would not be found.
            objCat.Tables.Append(objTbl)

            bolTableCreate = True

        Catch ex As Exception
            ' Shows the provider error and returns failed. AppendField2T_FOLDER3 then reports its
            ' own error when T_FOLDER3 is still absent.
            strMessage = "AddTableToT_FOLDER3.でエラーがありました."
            strMessage = strMessage & ControlChars.CrLf & " " & ex.Message
            MessageBox.Show(strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Function

        End Try

        If bolTableCreate = False Then Exit Function

        SetM_FILE_TYPEColumns(uSqlColumns)


    End Function


    ''=====================================================================================                                                
    '' 機能     状態番号テーブル追加
    '' 入力     objDBADO        データコネクトクラス
    ''          objCat          データカタログクラス
    '' 戻り値   成功            :basComm.eRetCode.success
    ''          失敗            :basComm.eRetCode.failed
    ''=====================================================================================
    Private Function AddTableToM_FILE_TYPE(ByVal objDBADO As ADODB.Connection, _
                                           ByVal objCat As ADOX.Catalog) As basComm.eRetCode

        ' Creates M_FILE_TYPE when missing, with FILE_TYPE_NO as an auto-number single-column key.
        ' T_FILEINFO is given a FILE_TYPE_NO integer column by AppendField2T_FILEINFO.
        AddTableToM_FILE_TYPE = basComm.eRetCode.failed


        Dim objRs As ADODB.Recordset = Nothing
        Dim objTbl As ADOX.Table = Nothing
        Dim objCol As ADOX.Column = Nothing
        Dim objKey As ADOX.Key

        Dim bolTableCheck As Boolean = False
        Dim bolTableCreate As Boolean = False
        Dim strMessage As String = ""

        Dim uSqlColumns() As minfTableColumns = Nothing

        '--M_FILE_TYPEテーブルが存在するかをチェック　テーブルがあればそのまま終了
        Try
            objTbl = New ADOX.Table()
            ' Absence is detected only by the exception from Tables.Item. The flags are set only
            ' when the lookup succeeds.
            objTbl = objCat.Tables.Item("M_FILE_TYPE")
            bolTableCheck = True
            bolTableCreate = True

        Catch ex As Exception
            bolTableCheck = False
        Finally
            objTbl = Nothing
        End Try

        ' An existing M_FILE_TYPE returns here without any check of its columns.
        If bolTableCheck = True Then Exit Function

        Try
            objTbl = New ADOX.Table()
            objTbl.Name = "M_FILE_TYPE"
            ' Will be turned into the auto-number below. The key therefore never needs a value
            ' supplied by the program.
            objTbl.Columns.Append("FILE_TYPE_NO", ADOX.DataTypeEnum.adInteger)
            ' FILE_TYPE_NM, COLOR_BACK and COLOR_FONT are not listed among the nullable columns
            ' below, so they keep their default attributes.
            objTbl.Columns.Append("FILE_TYPE_NM", ADOX.DataTypeEnum.adVarWChar, 50)
            objTbl.Columns.Append("DISP_NUM", ADOX.DataTypeEnum.adInteger)
            objTbl.Columns.Append("COLOR_BACK", ADOX.DataTypeEnum.adVarWChar, 50)
            objTbl.Columns.Append("COLOR_FONT", ADOX.DataTypeEnum.adVarWChar, 50)
            objTbl.Columns.Append("invalid_flg", ADOX.DataTypeEnum.adInteger)
            objTbl.Columns.Append("mk_date", ADOX.DataTypeEnum.adDate)
            objTbl.Columns.Append("up_date", ADOX.DataTypeEnum.adDate)
            objTbl.Columns.Append("mk_loginuser", ADOX.DataTypeEnum.adVarWChar, 100)
            objTbl.Columns.Append("up_loginuser", ADOX.DataTypeEnum.adVarWChar, 100)
            objTbl.Columns.Append("mk_computer", ADOX.DataTypeEnum.adVarWChar, 100)
            objTbl.Columns.Append("up_computer", ADOX.DataTypeEnum.adVarWChar, 100)

            ' Must come before the AutoIncrement line. The provider property collection of a
            ' column is reachable only once its table has a parent catalog.
            objTbl.ParentCatalog = objCat
            'オートナンバーに設定(M_FILE_TYPE)
            objTbl.Columns("FILE_TYPE_NO").Properties("AutoIncrement").Value = True

            ' DISP_NUM and the audit columns may be left empty. The key column and the three text
            ' columns above are not in this list.
            objTbl.Columns("DISP_NUM").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("invalid_flg").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("mk_date").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("up_date").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("mk_loginuser").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("up_loginuser").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("mk_computer").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("up_computer").Attributes = ADOX.ColumnAttributesEnum.adColNullable

            '主キーを設定する場合
            objKey = New ADOX.Key()
            With objKey
                .Name = "PrimaryKey"
                ' Single-column key on the auto-number. Each inserted row therefore gets its own
                ' FILE_TYPE_NO.
                .Columns.Append("FILE_TYPE_NO", ADOX.DataTypeEnum.adVarWChar)
            End With
            objTbl.Keys.Append(objKey, ADOX.KeyTypeEnum.adKeyPrimary)

            ' Commit point for the whole table definition.
            objCat.Tables.Append(objTbl)

            bolTableCreate = True

        Catch ex As Exception
            ' The message names this step. pChkTableField continues with the next step after it.
            strMessage = "AddM_FILE_TYPE.でエラーがありました."
            strMessage = strMessage & ControlChars.CrLf & " " & ex.Message
            MessageBox.Show(strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Function

        End Try

        If bolTableCreate = False Then Exit Function

        SetM_FILE_TYPEColumns(uSqlColumns)


    End Function

    ''=====================================================================================                                                
    '' 機能     状態テーブル追加
    '' 入力     objDBADO        データコネクトクラス
    ''          objCat          データカタログクラス
    '' 戻り値   成功            :basComm.eRetCode.success
    ''          失敗            :basComm.eRetCode.failed
    ''=====================================================================================
    Private Function AddTableToM_COMMENT_STATUS(ByVal objDBADO As ADODB.Connection, _
                                                ByVal objCat As ADOX.Catalog) As basComm.eRetCode

        ' Creates M_COMMENT_STATUS when missing. It has four columns keyed on (folder_id,
        ' sort_no), and unlike the other tables it has no audit columns and no parent catalog
        ' assignment.
        AddTableToM_COMMENT_STATUS = basComm.eRetCode.failed


        Dim objRs As ADODB.Recordset = Nothing
        Dim objTbl As ADOX.Table = Nothing
        Dim objCol As ADOX.Column = Nothing
        Dim objKey As ADOX.Key

        Dim bolTableCheck As Boolean = False
        Dim bolTableCreate As Boolean = False
        Dim strMessage As String = ""

        Dim uSqlColumns() As minfTableColumns = Nothing

        '--M_COMMENT_STATUSテーブルが存在するかをチェック　テーブルがあればそのまま終了
        Try
            objTbl = New ADOX.Table()
            ' A throw here means the table is missing. That sends execution past the early exit
            ' into the creation block.
            objTbl = objCat.Tables.Item("M_COMMENT_STATUS")
            bolTableCheck = True
            bolTableCreate = True

        Catch ex As Exception
            bolTableCheck = False
        Finally
            objTbl = Nothing
        End Try

        ' An existing table is never extended by this module, because no AppendField step targets
        ' M_COMMENT_STATUS.
        If bolTableCheck = True Then Exit Function

        Try
            objTbl = New ADOX.Table()
            objTbl.Name = "M_COMMENT_STATUS"
            ' folder_id and sort_no together order the status names of one folder. Neither is in
            ' the nullable list, so both keep their default attributes.
            objTbl.Columns.Append("folder_id", ADOX.DataTypeEnum.adInteger)
            objTbl.Columns.Append("sort_no", ADOX.DataTypeEnum.adInteger)
            objTbl.Columns.Append("status_name", ADOX.DataTypeEnum.adVarWChar, 20)
            objTbl.Columns.Append("invalid_flg", ADOX.DataTypeEnum.adInteger)

            ''NULL許可カラムの設定
            objTbl.Columns("status_name").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            ' Only status_name and invalid_flg are declared nullable.
            objTbl.Columns("invalid_flg").Attributes = ADOX.ColumnAttributesEnum.adColNullable

            '主キーを設定する場合
            objKey = New ADOX.Key()
            With objKey
                .Name = "PrimaryKey"
                ' With this key, a folder may hold several rows, each with a distinct sort_no. For
                ' example, folder 3 can have rows with sort_no 1, 2 and 3, but not two rows with
                ' sort_no 2.
                .Columns.Append("folder_id", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("sort_no", ADOX.DataTypeEnum.adVarWChar)
            End With
            objTbl.Keys.Append(objKey, ADOX.KeyTypeEnum.adKeyPrimary)

            ' The table is added without a parent catalog being set first. No provider property is
            ' set on any of its columns.
            objCat.Tables.Append(objTbl)

            bolTableCreate = True

        Catch ex As Exception
            ' Reports a creation failure with this step's name. It has no effect on the later
            ' steps.
            strMessage = "AddM_COMMENT_STATUS.でエラーがありました."
            strMessage = strMessage & ControlChars.CrLf & " " & ex.Message
            MessageBox.Show(strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Function

        End Try

        If bolTableCreate = False Then Exit Function

        SetTFILECOMMNET_EXTColumns(uSqlColumns)

    End Function


    ''=====================================================================================                                                
    '' 機能     しおりテーブル追加
    '' 入力     objDBADO        データコネクトクラス
    ''          objCat          データカタログクラス
    '' 戻り値   成功            :basComm.eRetCode.success
    ''          失敗            :basComm.eRetCode.failed
    ''=====================================================================================
    Private Function AddTableToM_BOOKMARK(ByVal objDBADO As ADODB.Connection, _
                                          ByVal objCat As ADOX.Catalog) As basComm.eRetCode

        ' Creates M_BOOKMARK when missing, keyed on (folder_id, BOOK_MARK_NM). Because invalid_flg
        ' is part of the new table, the later AppendField2M_BOOKMARK step finds nothing to add to
        ' it.
        AddTableToM_BOOKMARK = basComm.eRetCode.failed


        Dim objRs As ADODB.Recordset = Nothing
        Dim objTbl As ADOX.Table = Nothing
        Dim objCol As ADOX.Column = Nothing
        Dim objKey As ADOX.Key

        Dim bolTableCheck As Boolean = False
        Dim bolTableCreate As Boolean = False
        Dim strMessage As String = ""

        Dim uSqlColumns() As minfTableColumns = Nothing

        '--M_BOOKMARKテーブルが存在するかをチェック　テーブルがあればそのまま終了
        Try
            objTbl = New ADOX.Table()
            ' The probe throws when M_BOOKMARK is absent. Any existing M_BOOKMARK is handed,
            ' unchanged, to AppendField2M_BOOKMARK later.
            objTbl = objCat.Tables.Item("M_BOOKMARK")
            bolTableCheck = True

            bolTableCreate = True

        Catch ex As Exception
            bolTableCheck = False
        Finally
            objTbl = Nothing
        End Try

        ' Leaves a present table alone. Its missing invalid_flg column, if any, is added by
        ' AppendField2M_BOOKMARK.
        If bolTableCheck = True Then Exit Function

        Try
            objTbl = New ADOX.Table()
            objTbl.Name = "M_BOOKMARK"

            '【追加項目（M_BOOKMARK)】　分類項目の登録
            '***********************************************************************************
            'Ver.1.0.7.0

            objTbl.Columns.Append("folder_id", ADOX.DataTypeEnum.adInteger)
            ' Text key column of up to 20 characters. One folder may have many bookmark names but
            ' none twice.
            objTbl.Columns.Append("BOOK_MARK_NM", ADOX.DataTypeEnum.adVarWChar, 20)
            ' The same column AppendField2M_BOOKMARK looks for. Including it here keeps freshly
            ' created tables and upgraded ones identical.
            objTbl.Columns.Append("invalid_flg", ADOX.DataTypeEnum.adInteger)
            objTbl.Columns.Append("mk_date", ADOX.DataTypeEnum.adDate)
            objTbl.Columns.Append("up_date", ADOX.DataTypeEnum.adDate)
            objTbl.Columns.Append("mk_loginuser", ADOX.DataTypeEnum.adVarWChar, 100)
            objTbl.Columns.Append("up_loginuser", ADOX.DataTypeEnum.adVarWChar, 100)
            objTbl.Columns.Append("mk_computer", ADOX.DataTypeEnum.adVarWChar, 100)
            objTbl.Columns.Append("up_computer", ADOX.DataTypeEnum.adVarWChar, 100)

            ' Ties the table to the catalog before attributes are set, which matches the order
            ' used in the other creation steps.
            objTbl.ParentCatalog = objCat

            ' Neither key column appears in this list, so folder_id and BOOK_MARK_NM keep their
            ' default attributes.
            objTbl.Columns("invalid_flg").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("mk_date").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("up_date").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("mk_loginuser").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("up_loginuser").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("mk_computer").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("up_computer").Attributes = ADOX.ColumnAttributesEnum.adColNullable

            '主キーを設定する場合
            objKey = New ADOX.Key()
            With objKey
                .Name = "PrimaryKey"
                ' The composite key stops the same bookmark name from being stored twice for one
                ' folder_id.
                .Columns.Append("folder_id", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("BOOK_MARK_NM", ADOX.DataTypeEnum.adVarWChar)
            End With
            objTbl.Keys.Append(objKey, ADOX.KeyTypeEnum.adKeyPrimary)

            ' Commits the table. After this call, AppendField2M_BOOKMARK can look M_BOOKMARK up by
            ' name.
            objCat.Tables.Append(objTbl)

            bolTableCreate = True

        Catch ex As Exception
            ' A failure here leaves M_BOOKMARK absent. AppendField2M_BOOKMARK then shows its own
            ' error because Tables.Item throws.
            strMessage = "AddTableToM_BOOKMARK.でエラーがありました."
            strMessage = strMessage & ControlChars.CrLf & " " & ex.Message
            MessageBox.Show(strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Function

        End Try

    End Function

    ''=====================================================================================                                                
    '' 機能     SQL用のT_FILECOMMNET_EXTテーブルのフィールド
    '' 入力     rInf()          配列の参照
    ''          
    '' 戻り値   なし
    ''=====================================================================================
    Private Sub SetTFILECOMMNET_EXTColumns(ByRef rInf() As minfTableColumns)

        ' The result has one element. ReDim first makes ten entries, indexes 0 to 9, and ReDim
        ' Preserve to index 0 then drops all but the first. That entry is set to file_id as
        ' adBigInt.
        Dim i As Integer = -1

        ' Makes ten default entries, which the ReDim Preserve below shrinks back to one.
        ReDim rInf(9)

        i += 1
        ' i is 0 after the increment, so the array keeps exactly one element, rInf(0).
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "file_id"
            .enumType = ADOX.DataTypeEnum.adBigInt
        End With


    End Sub

    ''=====================================================================================                                                
    '' 機能     拡張子テーブル追加(M_EXTEND)
    '' 入力     objDBADO        データコネクトクラス
    ''          objCat          データカタログクラス
    '' 戻り値   成功            :basComm.eRetCode.success
    ''          失敗            :basComm.eRetCode.failed
    ''=====================================================================================
    Private Function AddTableToM_EXTEND(ByVal objDBADO As ADODB.Connection, _
                                        ByVal objCat As ADOX.Catalog) As basComm.eRetCode

        ' Creates M_EXTEND when missing. Its single-column key is folder_id, so the table holds at
        ' most one row per folder, with FILE_EXTEND up to 255 characters.
        AddTableToM_EXTEND = basComm.eRetCode.failed


        Dim objRs As ADODB.Recordset = Nothing
        Dim objTbl As ADOX.Table = Nothing
        Dim objCol As ADOX.Column = Nothing
        Dim objKey As ADOX.Key

        Dim bolTableCheck As Boolean = False
        Dim bolTableCreate As Boolean = False
        Dim strMessage As String = ""

        Dim uSqlColumns() As minfTableColumns = Nothing

        '--M_EXTENDテーブルが存在するかをチェック　テーブルがあればそのまま終了
        Try
            objTbl = New ADOX.Table()
            ' Same name lookup as the other creators. A throw means M_EXTEND is absent.
            objTbl = objCat.Tables.Item("M_EXTEND")
            bolTableCheck = True

            bolTableCreate = True

        Catch ex As Exception
            bolTableCheck = False
        Finally
            objTbl = Nothing
        End Try

        ' Skips creation for an existing table. No AppendField step touches M_EXTEND.
        If bolTableCheck = True Then Exit Function

        Try
            objTbl = New ADOX.Table()
            objTbl.Name = "M_EXTEND"

            objTbl.Columns.Append("folder_id", ADOX.DataTypeEnum.adInteger)
            ' A single text value of up to 255 characters per folder, because folder_id alone is
            ' the key.
            objTbl.Columns.Append("FILE_EXTEND", ADOX.DataTypeEnum.adVarWChar, 255)
            objTbl.Columns.Append("invalid_flg", ADOX.DataTypeEnum.adInteger)
            objTbl.Columns.Append("mk_date", ADOX.DataTypeEnum.adDate)
            objTbl.Columns.Append("up_date", ADOX.DataTypeEnum.adDate)
            objTbl.Columns.Append("mk_loginuser", ADOX.DataTypeEnum.adVarWChar, 100)
            objTbl.Columns.Append("up_loginuser", ADOX.DataTypeEnum.adVarWChar, 100)
            objTbl.Columns.Append("mk_computer", ADOX.DataTypeEnum.adVarWChar, 100)
            objTbl.Columns.Append("up_computer", ADOX.DataTypeEnum.adVarWChar, 100)

            ' The table is tied to the catalog before the nullable attributes are set.
            objTbl.ParentCatalog = objCat

            ' Only invalid_flg and the audit columns may be null. folder_id and FILE_EXTEND keep
            ' their defaults.
            objTbl.Columns("invalid_flg").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("mk_date").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("up_date").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("mk_loginuser").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("up_loginuser").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("mk_computer").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("up_computer").Attributes = ADOX.ColumnAttributesEnum.adColNullable

            '主キーを設定する場合
            objKey = New ADOX.Key()
            With objKey
                .Name = "PrimaryKey"
                ' Key on folder_id alone. A second row with the same folder_id is rejected by the
                ' database.
                .Columns.Append("folder_id", ADOX.DataTypeEnum.adVarWChar)
            End With
            objTbl.Keys.Append(objKey, ADOX.KeyTypeEnum.adKeyPrimary)

            ' Writes M_EXTEND to the file, and this creation step ends with it.
            objCat.Tables.Append(objTbl)

            bolTableCreate = True

        Catch ex As Exception
            ' Shows the error with this step's name. pChkTableField continues with M_EXTEND_LIST.
            strMessage = "AddTableToM_EXTEND.でエラーがありました."
            strMessage = strMessage & ControlChars.CrLf & " " & ex.Message
            MessageBox.Show(strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Function

        End Try

    End Function

    ''=====================================================================================                                                
    '' 機能     拡張子一覧テーブル追加(M_EXTEND_LIST)
    '' 入力     objDBADO        データコネクトクラス
    ''          objCat          データカタログクラス
    '' 戻り値   成功            :basComm.eRetCode.success
    ''          失敗            :basComm.eRetCode.failed
    ''=====================================================================================
    Private Function AddTableToM_EXTEND_LIST(ByVal objDBADO As ADODB.Connection, _
                                             ByVal objCat As ADOX.Catalog) As basComm.eRetCode

        ' Creates M_EXTEND_LIST when missing. Unlike M_EXTEND, it is keyed on (folder_id,
        ' FILE_EXTEND), so one folder can hold many rows, each carrying one value of up to 10
        ' characters.
        AddTableToM_EXTEND_LIST = basComm.eRetCode.failed


        Dim objRs As ADODB.Recordset = Nothing
        Dim objTbl As ADOX.Table = Nothing
        Dim objCol As ADOX.Column = Nothing
        Dim objKey As ADOX.Key

        Dim bolTableCheck As Boolean = False
        Dim bolTableCreate As Boolean = False
        Dim strMessage As String = ""

        Dim uSqlColumns() As minfTableColumns = Nothing

        '--M_EXTEND_LISTテーブルが存在するかをチェック　テーブルがあればそのまま終了
        Try
            objTbl = New ADOX.Table()
            ' A throw from Item is the only path that leads to table creation.
            objTbl = objCat.Tables.Item("M_EXTEND_LIST")
            bolTableCheck = True

            bolTableCreate = True

        Catch ex As Exception
            bolTableCheck = False
        Finally
            objTbl = Nothing
        End Try

        ' An existing M_EXTEND_LIST is kept without any column check.
        If bolTableCheck = True Then Exit Function

        Try
            objTbl = New ADOX.Table()
            objTbl.Name = "M_EXTEND_LIST"

            objTbl.Columns.Append("folder_id", ADOX.DataTypeEnum.adInteger)
            ' Limited to 10 characters, against 255 in M_EXTEND and M_EXCLUSION_EXTEND. Longer
            ' values cannot be stored in this column.
            objTbl.Columns.Append("FILE_EXTEND", ADOX.DataTypeEnum.adVarWChar, 10)
            objTbl.Columns.Append("invalid_flg", ADOX.DataTypeEnum.adInteger)
            objTbl.Columns.Append("mk_date", ADOX.DataTypeEnum.adDate)
            objTbl.Columns.Append("up_date", ADOX.DataTypeEnum.adDate)
            objTbl.Columns.Append("mk_loginuser", ADOX.DataTypeEnum.adVarWChar, 100)
            objTbl.Columns.Append("up_loginuser", ADOX.DataTypeEnum.adVarWChar, 100)
            objTbl.Columns.Append("mk_computer", ADOX.DataTypeEnum.adVarWChar, 100)
            objTbl.Columns.Append("up_computer", ADOX.DataTypeEnum.adVarWChar, 100)

            ' The table is linked to the catalog before attributes are adjusted.
            objTbl.ParentCatalog = objCat

            ' The two key columns are absent from this list, so they keep their default
            ' attributes.
            objTbl.Columns("invalid_flg").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("mk_date").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("up_date").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("mk_loginuser").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("up_loginuser").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("mk_computer").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("up_computer").Attributes = ADOX.ColumnAttributesEnum.adColNullable

            '主キーを設定する場合
            objKey = New ADOX.Key()
            With objKey
                .Name = "PrimaryKey"
                ' Composite key. For example, folder 5 may store both "txt" and "csv" but not
                ' "txt" twice.
                .Columns.Append("folder_id", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("FILE_EXTEND", ADOX.DataTypeEnum.adVarWChar)
            End With
            objTbl.Keys.Append(objKey, ADOX.KeyTypeEnum.adKeyPrimary)

            ' Commits the new table to the database file.
            objCat.Tables.Append(objTbl)

            bolTableCreate = True

        Catch ex As Exception
            ' Reports a failure under this step's name, then returns.
            strMessage = "AddTableToM_EXTEND_LIST.でエラーがありました."
            strMessage = strMessage & ControlChars.CrLf & " " & ex.Message
            MessageBox.Show(strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Function

        End Try

    End Function

    ''=====================================================================================                                                
    '' 機能     除外フォルダテーブル追加(M_EXCLUSION_FOLDER)
    '' 入力     objDBADO        データコネクトクラス
    ''          objCat          データカタログクラス
    '' 戻り値   成功            :basComm.eRetCode.success
    ''          失敗            :basComm.eRetCode.failed
    ''=====================================================================================
    Private Function AddTableToM_EXCLUSION_FOLDER(ByVal objDBADO As ADODB.Connection, _
                                                  ByVal objCat As ADOX.Catalog) As basComm.eRetCode

        ' Creates M_EXCLUSION_FOLDER when missing. It is keyed on (folder_id, FOLDER_NAME), so
        ' each folder_id may list many folder names, each up to 255 characters.
        AddTableToM_EXCLUSION_FOLDER = basComm.eRetCode.failed


        Dim objRs As ADODB.Recordset = Nothing
        Dim objTbl As ADOX.Table = Nothing
        Dim objCol As ADOX.Column = Nothing
        Dim objKey As ADOX.Key

        Dim bolTableCheck As Boolean = False
        Dim bolTableCreate As Boolean = False
        Dim strMessage As String = ""

        Dim uSqlColumns() As minfTableColumns = Nothing

        '--M_EXCLUSION_FOLDERテーブルが存在するかをチェック　テーブルがあればそのまま終了
        Try
            objTbl = New ADOX.Table()
            ' The exception from a missing table is what lets creation proceed.
            objTbl = objCat.Tables.Item("M_EXCLUSION_FOLDER")
            bolTableCheck = True

            bolTableCreate = True

        Catch ex As Exception
            bolTableCheck = False
        Finally
            objTbl = Nothing
        End Try

        ' Nothing is done to an existing table here.
        If bolTableCheck = True Then Exit Function

        Try
            objTbl = New ADOX.Table()
            objTbl.Name = "M_EXCLUSION_FOLDER"

            objTbl.Columns.Append("folder_id", ADOX.DataTypeEnum.adInteger)
            ' A key column of up to 255 characters. Two different names for the same folder_id are
            ' two rows.
            objTbl.Columns.Append("FOLDER_NAME", ADOX.DataTypeEnum.adVarWChar, 255)
            objTbl.Columns.Append("invalid_flg", ADOX.DataTypeEnum.adInteger)
            objTbl.Columns.Append("mk_date", ADOX.DataTypeEnum.adDate)
            objTbl.Columns.Append("up_date", ADOX.DataTypeEnum.adDate)
            objTbl.Columns.Append("mk_loginuser", ADOX.DataTypeEnum.adVarWChar, 100)
            objTbl.Columns.Append("up_loginuser", ADOX.DataTypeEnum.adVarWChar, 100)
            objTbl.Columns.Append("mk_computer", ADOX.DataTypeEnum.adVarWChar, 100)
            objTbl.Columns.Append("up_computer", ADOX.DataTypeEnum.adVarWChar, 100)

            ' The table is given its parent catalog before the attribute changes, matching the
            ' other creation steps.
            objTbl.ParentCatalog = objCat

            ' Key columns are left out of this list on purpose, since primary key columns must not
            ' be null.
            objTbl.Columns("invalid_flg").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("mk_date").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("up_date").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("mk_loginuser").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("up_loginuser").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("mk_computer").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("up_computer").Attributes = ADOX.ColumnAttributesEnum.adColNullable

            '主キーを設定する場合
            objKey = New ADOX.Key()
            With objKey
                .Name = "PrimaryKey"
                ' The composite key blocks a duplicate (folder_id, FOLDER_NAME) pair.
                .Columns.Append("folder_id", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("FOLDER_NAME", ADOX.DataTypeEnum.adVarWChar)
            End With
            objTbl.Keys.Append(objKey, ADOX.KeyTypeEnum.adKeyPrimary)

            ' The table exists in the file only after this call succeeds.
            objCat.Tables.Append(objTbl)

            bolTableCreate = True

        Catch ex As Exception
            ' The failure is shown to the user, and the remaining steps still run.
            strMessage = "AddTableToM_EXCLUSION_FOLDER.でエラーがありました."
            strMessage = strMessage & ControlChars.CrLf & " " & ex.Message
            MessageBox.Show(strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Function

        End Try

    End Function

    ''=====================================================================================                                                
    '' 機能     除外拡張子テーブル追加(M_EXCLUSION_EXTEND)
    '' 入力     objDBADO        データコネクトクラス
    ''          objCat          データカタログクラス
    '' 戻り値   成功            :basComm.eRetCode.success
    ''          失敗            :basComm.eRetCode.failed
    ''=====================================================================================
    Private Function AddTableToM_EXCLUSION_EXTEND(ByVal objDBADO As ADODB.Connection, _
                                                  ByVal objCat As ADOX.Catalog) As basComm.eRetCode

        ' Creates M_EXCLUSION_EXTEND when missing. Like M_EXTEND, it is keyed on folder_id alone,
        ' giving at most one row per folder with FILE_EXTEND up to 255 characters.
        AddTableToM_EXCLUSION_EXTEND = basComm.eRetCode.failed


        Dim objRs As ADODB.Recordset = Nothing
        Dim objTbl As ADOX.Table = Nothing
        Dim objCol As ADOX.Column = Nothing
        Dim objKey As ADOX.Key

        Dim bolTableCheck As Boolean = False
        Dim bolTableCreate As Boolean = False
        Dim strMessage As String = ""

        Dim uSqlColumns() As minfTableColumns = Nothing

        '--M_EXCLUSION_EXTENDテーブルが存在するかをチェック　テーブルがあればそのまま終了
        Try
            objTbl = New ADOX.Table()
            ' Name lookup that throws for a missing table, which sends execution to creation.
            objTbl = objCat.Tables.Item("M_EXCLUSION_EXTEND")
            bolTableCheck = True

            bolTableCreate = True

        Catch ex As Exception
            bolTableCheck = False
        Finally
            objTbl = Nothing
        End Try

        ' An existing table returns without any change.
        If bolTableCheck = True Then Exit Function

        Try
            objTbl = New ADOX.Table()
            objTbl.Name = "M_EXCLUSION_EXTEND"

            objTbl.Columns.Append("folder_id", ADOX.DataTypeEnum.adInteger)
            ' One value of up to 255 characters per folder, because folder_id alone is the key.
            objTbl.Columns.Append("FILE_EXTEND", ADOX.DataTypeEnum.adVarWChar, 255)
            objTbl.Columns.Append("invalid_flg", ADOX.DataTypeEnum.adInteger)
            objTbl.Columns.Append("mk_date", ADOX.DataTypeEnum.adDate)
            objTbl.Columns.Append("up_date", ADOX.DataTypeEnum.adDate)
            objTbl.Columns.Append("mk_loginuser", ADOX.DataTypeEnum.adVarWChar, 100)
            objTbl.Columns.Append("up_loginuser", ADOX.DataTypeEnum.adVarWChar, 100)
            objTbl.Columns.Append("mk_computer", ADOX.DataTypeEnum.adVarWChar, 100)
            objTbl.Columns.Append("up_computer", ADOX.DataTypeEnum.adVarWChar, 100)

            ' Links the table to the catalog before the attributes are set.
            objTbl.ParentCatalog = objCat

            ' folder_id and FILE_EXTEND are not made nullable here.
            objTbl.Columns("invalid_flg").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("mk_date").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("up_date").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("mk_loginuser").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("up_loginuser").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("mk_computer").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            objTbl.Columns("up_computer").Attributes = ADOX.ColumnAttributesEnum.adColNullable

            '主キーを設定する場合
            objKey = New ADOX.Key()
            With objKey
                .Name = "PrimaryKey"
                ' Only folder_id is in the key. Inserting a second row for the same folder fails.
                .Columns.Append("folder_id", ADOX.DataTypeEnum.adVarWChar)
            End With
            objTbl.Keys.Append(objKey, ADOX.KeyTypeEnum.adKeyPrimary)

            ' Commit point. This is the last table creation pChkTableField performs before the
            ' column steps begin.
            objCat.Tables.Append(objTbl)

            bolTableCreate = True

        Catch ex As Exception
            ' Shows the error with this step's name. pChkTableField then goes on to the column
            ' additions.
            strMessage = "AddTableToM_EXCLUSION_EXTEND.でエラーがありました."
            strMessage = strMessage & ControlChars.CrLf & " " & ex.Message
            MessageBox.Show(strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Function

        End Try

    End Function


    ''=====================================================================================                                                
    '' 機能     M_FILE_TYPEテーブルのフィールド
    '' 入力     rInf()          配列の参照
    ''          
    '' 戻り値   なし
    ''=====================================================================================
    Private Sub SetM_FILE_TYPEColumns(ByRef rInf() As minfTableColumns)

        ' Resizes the caller's array to ten default entries, indexes 0 to 9, whose names are
        ' Nothing and whose types are the enum's zero value. No entry is filled in.
        Dim i As Integer = -1

        ReDim rInf(9)

    End Sub


    ''=====================================================================================                                                
    '' 機能     テーブルにフィールドを追加する
    '' 入力     objCat          データカタログクラス
    ''          strTableName    テーブル名
    ''          infCol()        Columnsの配列
    '' 戻り値   成功            :basComm.eRetCode.success
    ''          失敗            :basComm.eRetCode.failed
    ''=====================================================================================
    Private Function AppendField(ByVal objCat As ADOX.Catalog, _
                                 ByVal strTableName As String, _
                                 ByVal infCol() As minfTableColumns) As basComm.eRetCode

        ' Shared column-adding routine used by the M_FOLDER, T_FOLDER, T_FOLDER3, INI_SETTING,
        ' M_DIV and T_EXTEND steps. It marks which descriptors already exist in strTableName, then
        ' appends the rest as new columns, one at a time.
        AppendField = basComm.eRetCode.failed

        Dim objTbl As ADOX.Table = Nothing
        Dim objCol As ADOX.Column = Nothing
        Dim strMessage As String = ""
        Dim i As Integer = 0
        Dim j As Integer = 0

        Dim intUB As Integer = 0
        Dim intCnt As Integer = -1

        ' infCol must already be a filled array. UBound runs before the Try, so a Nothing array
        ' would raise outside this function's error handling.
        intUB = UBound(infCol)

        Try
            objTbl = New ADOX.Table()
            ' Throws when the table does not exist. The Catch then shows the message and returns
            ' without adding anything.
            objTbl = objCat.Tables.Item(strTableName)

            ' For each existing column, the inner loop searches the descriptor list by name. The
            ' cost is the number of table columns times the number of descriptors.
            For Each objCol In objTbl.Columns
                For j = 0 To intUB
                    ' Names in one list must be distinct. The search stops at the first match, so
                    ' a duplicate entry stays unmarked and would be passed to Columns.Append under
                    ' a name the table already has.
                    If objCol.Name = infCol(j).strColumName Then

                        infCol(j).bolFind = True
                        ' Counts matches starting from -1, so after the loop intCnt is one less
                        ' than the number of descriptors found.
                        intCnt += 1

                        Exit For
                    End If
                Next j
            Next

            ' Appends only when some descriptor was not found. For example, with 3 entries intUB
            ' is 2. If 2 are found, intCnt is 1, and since 2 > 1 the missing entry is added. If
            ' all 3 are found, intCnt is 2 and nothing is added.
            If intUB > intCnt Then
                For j = 0 To intUB
                    If Not infCol(j).bolFind Then

                        ' A new Column object is made for each missing descriptor, so columns
                        ' added earlier in the loop are never reused.
                        objCol = New ADOX.Column()

                        With objCol

                            .Name = infCol(j).strColumName
                            .Type = infCol(j).enumType
                            ' Integer and date entries carry intSize 0. Text entries pass their
                            ' length, such as 50.
                            .DefinedSize = infCol(j).intSize

                            ' bolNotNull False gives a nullable column, so existing rows may leave
                            ' the new field empty. True gives adColFixed instead.
                            If Not infCol(j).bolNotNull Then
                                .Attributes = ADOX.ColumnAttributesEnum.adColNullable
                            Else
                                .Attributes = ADOX.ColumnAttributesEnum.adColFixed
                            End If

                        End With

                        ' The table already belongs to the catalog, so each append changes the
                        ' database file at once. An error on one column leaves the columns added
                        ' before it in place.
                        objTbl.Columns.Append(objCol, ADOX.DataTypeEnum.adVarWChar)

                    End If
                Next j
            End If

        Catch ex As Exception
            ' The short message has no step name. Only the provider's text shows which table or
            ' column failed.
            strMessage = "エラーがありました." & ex.Message
            MsgBox(strMessage)
            Exit Function

        End Try

        ' Reached only when no exception occurred. The Catch path has already returned.
        objTbl = Nothing

    End Function

#End Region

#Region "追加項目"

    ''=====================================================================================
    '' 機能     フィールドの追加(M_BOOKMARK)
    '' 入力     objCat     カタログクラスの参照
    ''
    '' 戻り値   成功            :basComm.eRetCode.success
    ''          失敗            :basComm.eRetCode.failed
    ''=====================================================================================
    Private Function AppendField2M_BOOKMARK(ByVal objCat As ADOX.Catalog) As basComm.eRetCode

        ' Inline version of the AppendField logic, fixed to M_BOOKMARK and to the list built by
        ' SetM_BOOKMARKColumns.
        AppendField2M_BOOKMARK = basComm.eRetCode.failed

        Dim objTbl As ADOX.Table = Nothing
        Dim objCol As ADOX.Column = Nothing
        Dim strMessage As String = ""

        Dim infCol() As minfTableColumns = Nothing
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim intUB As Integer = 0
        Dim intCnt As Integer = -1

        ' Fills infCol with the single invalid_flg descriptor before any catalog access.
        SetM_BOOKMARKColumns(infCol)

        ' With one descriptor, intUB is 0.
        intUB = UBound(infCol)

        Try
            objTbl = New ADOX.Table()
            ' M_BOOKMARK was created earlier in this run if it was missing. A throw here therefore
            ' means that creation also failed.
            objTbl = objCat.Tables.Item("M_BOOKMARK")

            For Each objCol In objTbl.Columns
                For j = 0 To intUB
                    ' The search goes over every existing column. A column named invalid_flg marks
                    ' the only descriptor as found.
                    If objCol.Name = infCol(j).strColumName Then

                        infCol(j).bolFind = True
                        intCnt += 1

                        Exit For
                    End If
                Next j
            Next

            ' With intUB 0, finding invalid_flg gives intCnt 0 and 0 > 0 is false, so nothing is
            ' added. Not finding it leaves intCnt at -1 and the column is appended.
            If intUB > intCnt Then
                For j = 0 To intUB
                    If Not infCol(j).bolFind Then

                        ' The new column is built from the descriptor's name and type. The length
                        ' is 0 because the descriptor is an integer.
                        objCol = New ADOX.Column()

                        With objCol

                            .Name = infCol(j).strColumName
                            .Type = infCol(j).enumType
                            .DefinedSize = infCol(j).intSize

                            ' The descriptor leaves bolNotNull False, so invalid_flg is added as
                            ' nullable and existing bookmark rows stay valid.
                            If Not infCol(j).bolNotNull Then
                                .Attributes = ADOX.ColumnAttributesEnum.adColNullable
                            Else
                                .Attributes = ADOX.ColumnAttributesEnum.adColFixed
                            End If

                        End With

                        ' Adds the column to the live M_BOOKMARK table in the file.
                        objTbl.Columns.Append(objCol, ADOX.DataTypeEnum.adVarWChar)

                    End If
                Next j
            End If

        Catch ex As Exception
            ' Shows the provider error and returns failed. pChkTableField continues with
            ' T_FILEINFO.
            strMessage = "エラーがありました." & ex.Message
            MsgBox(strMessage)
            Exit Function

        End Try

        ' Normal exit after the lookup and any append have finished.
        objTbl = Nothing

    End Function

    ''=====================================================================================                                                
    '' 機能     SQL用のM_BOOKMARKテーブルの追加フィールド
    '' 入力     rInf()          配列の参照
    ''          
    '' 戻り値   なし
    ''=====================================================================================
    Private Sub SetM_BOOKMARKColumns(ByRef rInf() As minfTableColumns)

        ' Builds the one-entry list used by AppendField2M_BOOKMARK. A new column is added by
        ' repeating the increment, ReDim Preserve and With block.
        Dim i As Integer = -1

        ' Starts with one element. The Preserve on index 0 just below keeps the size at one.
        ReDim rInf(0)

        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            ' Must match the name the creation step uses for M_BOOKMARK, so new tables are seen as
            ' complete.
            .strColumName = "invalid_flg"
            .enumType = ADOX.DataTypeEnum.adInteger
        End With


    End Sub


    ''=====================================================================================
    '' 機能     フィールドの追加(T_FILEINFO)
    '' 入力     objCat     カタログクラスの参照
    ''
    '' 戻り値   成功            :basComm.eRetCode.success
    ''          失敗            :basComm.eRetCode.failed
    ''=====================================================================================
    Private Function AppendField2T_FILEINFO(ByVal objCat As ADOX.Catalog) As basComm.eRetCode

        ' Adds missing columns to T_FILEINFO, a table this module never creates. It must already
        ' exist in the file, or the lookup throws and the step reports an error.
        AppendField2T_FILEINFO = basComm.eRetCode.failed

        Dim objTbl As ADOX.Table = Nothing
        Dim objCol As ADOX.Column = Nothing
        Dim strMessage As String = ""

        Dim infCol() As minfTableColumns = Nothing
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim intUB As Integer = 0
        Dim intCnt As Integer = -1

        ' Fills the seven T_FILEINFO descriptors before the table is touched.
        SetTFILEINFOColumns(infCol)

        ' Seven descriptors give intUB 6.
        intUB = UBound(infCol)

        Try
            objTbl = New ADOX.Table()
            ' Fails with an exception when the file has no T_FILEINFO. The Catch then shows the
            ' message.
            objTbl = objCat.Tables.Item("T_FILEINFO")

            For Each objCol In objTbl.Columns
                For j = 0 To intUB
                    ' The loop marks each descriptor whose name already exists as a column.
                    ' Unrelated columns of T_FILEINFO are ignored.
                    If objCol.Name = infCol(j).strColumName Then

                        infCol(j).bolFind = True
                        intCnt += 1

                        Exit For
                    End If
                Next j
            Next

            ' For example, if five of the seven columns exist, intCnt is 4 and 6 > 4, so the two
            ' missing ones are appended. With all seven present, intCnt is 6 and the block is
            ' skipped.
            If intUB > intCnt Then
                For j = 0 To intUB
                    If Not infCol(j).bolFind Then

                        ' A fresh column for each missing descriptor, built in list order.
                        objCol = New ADOX.Column()

                        With objCol

                            .Name = infCol(j).strColumName
                            .Type = infCol(j).enumType
                            ' しおり and BOOK_MARK_NM get 50, and REF_FILE_FULL gets 250. The integer
                            ' entries pass 0.
                            .DefinedSize = infCol(j).intSize

                            ' All seven descriptors leave bolNotNull False, so every added column
                            ' is nullable and existing rows remain valid.
                            If Not infCol(j).bolNotNull Then
                                .Attributes = ADOX.ColumnAttributesEnum.adColNullable
                            Else
                                .Attributes = ADOX.ColumnAttributesEnum.adColFixed
                            End If

                        End With

                        ' Alters T_FILEINFO in the file at once. Columns added before a failure
                        ' stay in place.
                        objTbl.Columns.Append(objCol, ADOX.DataTypeEnum.adVarWChar)

                    End If
                Next j
            End If

        Catch ex As Exception
            ' Shows the provider error and returns. The remaining steps in pChkTableField still
            ' run.
            strMessage = "エラーがありました." & ex.Message
            MsgBox(strMessage)
            Exit Function

        End Try

        ' Normal exit after the comparison and any appends.
        objTbl = Nothing

    End Function

    ''=====================================================================================                                                
    '' 機能     SQL用のT_FILEINFOテーブルの追加フィールド
    '' 入力     rInf()          配列の参照
    ''          
    '' 戻り値   なし
    ''=====================================================================================
    Private Sub SetTFILEINFOColumns(ByRef rInf() As minfTableColumns)

        ' Builds the seven T_FILEINFO descriptors, index 0 to 6. The order of the list decides
        ' only the order in which missing columns are appended.
        Dim i As Integer = -1

        ' One element to start. Each ReDim Preserve below grows the array by one while keeping the
        ' entries already filled.
        ReDim rInf(0)

        i += 1
        ' i is 0 here, so this Preserve keeps the single existing slot, which receives しおり.
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "しおり"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            ' Text length of 50 characters. Without it, DefinedSize would be 0 for this text
            ' column.
            .intSize = 50
        End With
        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "状態番号"
            ' Integer entries set no intSize and rely on the structure's default 0.
            .enumType = ADOX.DataTypeEnum.adInteger
        End With
        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "FILE_READONLY_CHANGE"
            .enumType = ADOX.DataTypeEnum.adInteger
        End With
        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "FILE_FIND_FLG_TEMP"
            .enumType = ADOX.DataTypeEnum.adInteger
        End With
        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "FILE_TYPE_NO"
            ' Same column name as the auto-number key of M_FILE_TYPE, stored here as a plain
            ' integer.
            .enumType = ADOX.DataTypeEnum.adInteger
        End With
        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "REF_FILE_FULL"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            ' 250 characters, the longest text column added to T_FILEINFO.
            .intSize = 250
        End With
        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "BOOK_MARK_NM"
            ' 50 characters. This is the last entry, at index 6.
            .enumType = ADOX.DataTypeEnum.adVarWChar
            .intSize = 50
        End With


    End Sub


    ''=====================================================================================                                                
    '' 機能     テーブルにフィールドを追加する(M_FOLDER)
    ''
    '' 入力     objCat          データカタログクラス
    ''          
    '' 戻り値   成功            :basComm.eRetCode.success
    ''          失敗            :basComm.eRetCode.failed
    ''=====================================================================================
    Private Function AppendField2M_FOLDER(ByVal objCat As ADOX.Catalog) As basComm.eRetCode

        ' Fills the M_FOLDER descriptor list and hands it to the shared AppendField routine,
        ' returning that routine's result.
        AppendField2M_FOLDER = basComm.eRetCode.failed

        Dim infColumns() As minfTableColumns = Nothing

        'フィールドの設定
        Set2M_FOLDERColumns(infColumns)

        'フィールドの追加
        AppendField2M_FOLDER = AppendField(objCat, "M_FOLDER", infColumns)

    End Function

    ''=====================================================================================                                                
    '' 機能     fileDB追加項目用Columns
    '' 入力     rInf()    配列の参照
    ''          
    '' 戻り値   なし
    ''=====================================================================================
    Private Sub Set2M_FOLDERColumns(ByRef rInf() As minfTableColumns)

        ' Builds nineteen M_FOLDER descriptors, index 0 to 18. Integer entries carry no size, and
        ' text entries carry lengths from 5 to 250.
        Dim i As Integer = -1

        ' A single starting element, filled by the first block once i reaches 0.
        ReDim rInf(0)

        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "コメント移行フラグ"
            .enumType = ADOX.DataTypeEnum.adInteger
        End With
        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "コメント状態設定フラグ"
            .enumType = ADOX.DataTypeEnum.adInteger
        End With
        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "出力ファイル名"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            ' Text entries such as this one pass intSize 50 as their length.
            .intSize = 50
        End With
        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "出力ファイル年月日付与フラグ"
            .enumType = ADOX.DataTypeEnum.adInteger
        End With
        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "確認列削除フラグ"
            .enumType = ADOX.DataTypeEnum.adInteger
        End With
        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "タイトル"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            ' Length of 30 characters, the only entry of that size in this list.
            .intSize = 30
        End With
        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "参照文書保管フォルダ"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            ' The widest text entry in this list, at 250 characters.
            .intSize = 250
        End With
        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "テンプレート保管フォルダ"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            .intSize = 50
        End With
        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "テンプレートファイル"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            .intSize = 50
        End With
        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "セル00"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            ' A five-character text column, like セル01 and セル02. Each has a matching 50-character
            ' データ column further down.
            .intSize = 5
        End With

        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "セル01"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            .intSize = 5
        End With

        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "セル02"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            .intSize = 5
        End With

        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            ' Pairs with セル00 above. It holds up to 50 characters.
            .strColumName = "セル00データ"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            .intSize = 50
        End With

        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "セル01データ"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            .intSize = 50
        End With

        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "セル02データ"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            .intSize = 50
        End With

        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "シート名"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            .intSize = 50
        End With

        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            ' The three integer entries at the end of the list, indexes 16 to 18, are added as
            ' nullable integers.
            .strColumName = "MODE_READ_ONLY"
            .enumType = ADOX.DataTypeEnum.adInteger
        End With

        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "DSO_SERACH_FLG"
            .enumType = ADOX.DataTypeEnum.adInteger
        End With

        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            ' Last entry, index 18. UBound of the finished array is therefore 18.
            .strColumName = "TEXT_EDITOR_FLG"
            .enumType = ADOX.DataTypeEnum.adInteger
        End With

    End Sub

    ''=====================================================================================                                                
    '' 機能     テーブルにフィールドを追加する(T_FOLDER)
    ''
    '' 入力     objCat          データカタログクラス
    ''          
    '' 戻り値   成功            :basComm.eRetCode.success
    ''          失敗            :basComm.eRetCode.failed
    ''=====================================================================================
    Private Function AppendField2T_FOLDER(ByVal objCat As ADOX.Catalog) As basComm.eRetCode

        ' Fills the two T_FOLDER descriptors and passes them to AppendField, which adds whichever
        ' of the two the table lacks.
        AppendField2T_FOLDER = basComm.eRetCode.failed

        Dim infColumns() As minfTableColumns = Nothing

        'フィールドの設定
        Set2T_FOLDERColumns(infColumns)

        'フィールドの追加
        AppendField2T_FOLDER = AppendField(objCat, "T_FOLDER", infColumns)

    End Function

    ''=====================================================================================                                                
    '' 機能     fileDB追加項目用Columns
    '' 入力     rInf()    配列の参照
    ''          
    '' 戻り値   なし
    ''=====================================================================================
    Private Sub Set2T_FOLDERColumns(ByRef rInf() As minfTableColumns)

        ' Builds two descriptors, index 0 and 1, for T_FOLDER. The names match two columns that
        ' T_FOLDER3 gets at creation.
        Dim i As Integer = -1

        ReDim rInf(0)

        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "FILE_FOLDERNAME3"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            ' 250 characters, the same length T_FOLDER3 uses for this name.
            .intSize = 250
        End With

        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "階層数3"
            .enumType = ADOX.DataTypeEnum.adInteger
            ' An integer entry that also carries 250. AppendField copies it into DefinedSize along
            ' with the integer type.
            .intSize = 250
        End With


    End Sub

    ''=====================================================================================                                                
    '' 機能     テーブルにフィールドを追加する(T_FOLDER3)
    ''
    '' 入力     objCat          データカタログクラス
    ''          
    '' 戻り値   成功            :basComm.eRetCode.success
    ''          失敗            :basComm.eRetCode.failed
    ''=====================================================================================
    Private Function AppendField2T_FOLDER3(ByVal objCat As ADOX.Catalog) As basComm.eRetCode

        ' Adds 状態番号, 開始日時 and 完了日時 to T_FOLDER3. pChkTableField calls this after
        ' AddTableToT_FOLDER3, so a freshly created T_FOLDER3 also receives them.
        AppendField2T_FOLDER3 = basComm.eRetCode.failed

        Dim infColumns() As minfTableColumns = Nothing

        'フィールドの設定
        Set2T_FOLDER3Columns(infColumns)

        'フィールドの追加
        AppendField2T_FOLDER3 = AppendField(objCat, "T_FOLDER3", infColumns)

    End Function

    ''=====================================================================================                                                
    '' 機能     fileDB追加項目用Columns
    '' 入力     rInf()    配列の参照
    ''          
    '' 戻り値   なし
    ''=====================================================================================
    Private Sub Set2T_FOLDER3Columns(ByRef rInf() As minfTableColumns)

        ' Three descriptors, index 0 to 2. None of them is among the columns T_FOLDER3 gets at
        ' creation, so a new table always receives all three.
        Dim i As Integer = -1

        ReDim rInf(0)

        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "状態番号"
            ' Integer with no size. It is added as a nullable column.
            .enumType = ADOX.DataTypeEnum.adInteger
        End With

        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "開始日時"
            ' Date columns use adDate and need no length, so intSize stays 0.
            .enumType = ADOX.DataTypeEnum.adDate
        End With

        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            ' Last entry, index 2. With all three missing, intCnt stays -1 and 2 > -1 causes all
            ' three to be appended.
            .strColumName = "完了日時"
            .enumType = ADOX.DataTypeEnum.adDate
        End With

    End Sub

    ''=====================================================================================                                                
    '' 機能     テーブルにフィールドを追加する(T_EXTEND)
    ''
    '' 入力     objCat          データカタログクラス
    ''          
    '' 戻り値   成功            :basComm.eRetCode.success
    ''          失敗            :basComm.eRetCode.failed
    ''=====================================================================================
    Private Function AppendField2T_EXTEND(ByVal objCat As ADOX.Catalog) As basComm.eRetCode

        ' Adds one integer column to T_EXTEND through AppendField. T_EXTEND is not created in this
        ' module and must already exist.
        AppendField2T_EXTEND = basComm.eRetCode.failed

        Dim infColumns() As minfTableColumns = Nothing

        'フィールドの設定
        Set2T_EXTENDColumns(infColumns)

        'フィールドの追加
        AppendField2T_EXTEND = AppendField(objCat, "T_EXTEND", infColumns)

    End Function

    ''=====================================================================================                                                
    '' 機能     fileDB追加項目用Columns
    '' 入力     rInf()    配列の参照
    ''          
    '' 戻り値   なし
    ''=====================================================================================
    Private Sub Set2T_EXTENDColumns(ByRef rInf() As minfTableColumns)

        ' Builds a one-entry list, so intUB is 0 in AppendField.
        Dim i As Integer = -1

        ReDim rInf(0)

        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            ' Compared with the existing T_EXTEND column names through the same = test AppendField
            ' uses for every table.
            .strColumName = "INVALID_FLG"
            .enumType = ADOX.DataTypeEnum.adInteger
        End With


    End Sub

    ''=====================================================================================                                                
    '' 機能     SQL用のINI_SETTINGテーブルの追加フィールド
    '' 入力     objCat          データカタログクラス
    ''          
    '' 戻り値   成功            :basComm.eRetCode.success
    ''          失敗            :basComm.eRetCode.failed
    ''=====================================================================================
    Private Function AppendField2INI_SETTING(ByVal objCat As ADOX.Catalog) As basComm.eRetCode

        ' Adds two columns to INI_SETTING through AppendField. The table is not created here and
        ' must exist, or AppendField shows its error message.
        AppendField2INI_SETTING = basComm.eRetCode.failed

        Dim infColumns() As minfTableColumns = Nothing

        'フィールドの設定
        Set2INI_SETTINGColumns(infColumns)

        'フィールドの追加
        AppendField2INI_SETTING = AppendField(objCat, "INI_SETTING", infColumns)

    End Function

    ''=====================================================================================                                                
    '' 機能     SQL用のINI_SETTINGテーブルの追加フィールド
    '' 入力     rInf()    配列の参照
    ''          
    '' 戻り値   なし
    ''=====================================================================================
    Private Sub Set2INI_SETTINGColumns(ByRef rInf() As minfTableColumns)

        ' Two descriptors, index 0 and 1: a 250-character text entry and an integer entry.
        Dim i As Integer = -1

        ReDim rInf(0)

        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "FILE_SAKURA_EXE"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            ' 250 characters for this text value.
            .intSize = 250
        End With

        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "OPEN_BAT_FILE_SAKURA_FLG"
            ' Integer with no size. It is added as nullable, so existing INI_SETTING rows need no
            ' value.
            .enumType = ADOX.DataTypeEnum.adInteger
        End With

    End Sub

    ''=====================================================================================                                                
    '' 機能     テーブルにフィールドを追加する(M_DIV)
    ''
    '' 入力     objCat          データカタログクラス
    ''          
    '' 戻り値   成功            :basComm.eRetCode.success
    ''          失敗            :basComm.eRetCode.failed
    ''=====================================================================================
    Private Function AppendField2M_DIV(ByVal objCat As ADOX.Catalog) As basComm.eRetCode

        ' Adds the M_DIV colour columns through AppendField and returns its result. M_DIV is not
        ' created in this module.
        AppendField2M_DIV = basComm.eRetCode.failed

        Dim infColumns() As minfTableColumns = Nothing

        'フィールドの設定
        Set2M_DIVColumns(infColumns)

        'フィールドの追加
        AppendField2M_DIV = AppendField(objCat, "M_DIV", infColumns)

    End Function

    ''=====================================================================================                                                
    '' 機能     fileDB追加項目用Columns
    '' 入力     rInf()    配列の参照
    ''          
    '' 戻り値   なし
    ''=====================================================================================
    Private Sub Set2M_DIVColumns(ByRef rInf() As minfTableColumns)

        ' Builds twenty text descriptors of 50 characters each, index 0 to 19. There are seven
        ' DIVnn_COLOR entries, seven DIVnn_COLOR_FONT entries, then three more colour pairs.
        Dim i As Integer = -1

        ' One starting element, reused as index 0 by the first block below.
        ReDim rInf(0)

        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            ' Each entry here is adVarWChar with intSize 50. Adding a colour column means
            ' repeating one block with a new name.
            .strColumName = "DIV01_COLOR"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            .intSize = 50
        End With
        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "DIV02_COLOR"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            .intSize = 50
        End With
        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "DIV03_COLOR"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            .intSize = 50
        End With
        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "DIV04_COLOR"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            .intSize = 50
        End With
        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "DIV05_COLOR"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            .intSize = 50
        End With
        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "DIV06_COLOR"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            .intSize = 50
        End With
        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "DIV07_COLOR"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            .intSize = 50
        End With
        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            ' The font-colour entries follow the seven back-colour entries, starting at index 7.
            .strColumName = "DIV01_COLOR_FONT"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            .intSize = 50
        End With

        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "DIV02_COLOR_FONT"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            .intSize = 50
        End With

        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "DIV03_COLOR_FONT"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            .intSize = 50
        End With

        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "DIV04_COLOR_FONT"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            .intSize = 50
        End With

        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "DIV05_COLOR_FONT"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            .intSize = 50
        End With

        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "DIV06_COLOR_FONT"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            .intSize = 50
        End With

        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "DIV07_COLOR_FONT"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            .intSize = 50
        End With


        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            ' Indexes 14 and 15 hold this colour and its _FONT partner. The spelling must stay
            ' exactly as written, because AppendField matches columns by name and a changed
            ' spelling would add a second column.
            .strColumName = "FOLDER_ID_UMMATCH_COLOR"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            .intSize = 50
        End With

        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "FOLDER_ID_UMMATCH_COLOR_FONT"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            .intSize = 50
        End With

        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            ' Another colour pair, at indexes 16 and 17.
            .strColumName = "FILE_DEL_COLOR"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            .intSize = 50
        End With

        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "FILE_DEL_COLOR_FONT"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            .intSize = 50
        End With

        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            .strColumName = "TODAY_COLOR"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            .intSize = 50
        End With

        i += 1
        ReDim Preserve rInf(i)
        With rInf(i)
            ' Last entry, index 19, so UBound of the finished array is 19. If six of these columns
            ' already exist, intCnt is 5 and the other fourteen are appended.
            .strColumName = "TODAY_COLOR_FONT"
            .enumType = ADOX.DataTypeEnum.adVarWChar
            .intSize = 50
        End With

    End Sub


#End Region


End Module
