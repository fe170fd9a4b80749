Imports SelroTo.Objects
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
''' <summary>
''' Holds shared settings, the current user and mode, a cached Tomos lookup table, and static
''' helpers used across the application. The helpers query and update the SQL Server database, read
''' and write the per-user XML settings file, encode connection strings, and number entries within a
''' year and Tomos. They also check for duplicate entries and build the statistics exports. Almost
''' every database helper opens its own connection through GetNewConnection and closes it before
''' returning, so ConString must be set with SetConString before any of them runs.
''' </summary>
Public Class Globals
    ''' <summary>
    ''' Written into AL_AppID of every audit row, used as S_App_ID by MaxUpdateVersion, and passed
    ''' as the application scope to every default-value lookup made in this class.
    ''' </summary>
    Public Shared App_ID As Integer = 3
    Public Shared App_Name As String = "Ληξιαρχείο"

    Public Shared Email_Server As String
    Public Shared Email_UserName As String
    Public Shared Email_Passwd As String
    Public Shared Email_ServerOS_Linux As Boolean
    Public Shared Email_SendTo As String

    ''' <summary>
    ''' OLE DB connection string read only by MaxUpdateVersion; it must be set before that method
    ''' runs.
    ''' </summary>
    Public Shared Update_ConString As String
    Public Shared Database_Ver As Integer
    Public Shared Update_MaxVer As Integer
    ''' <summary>
    ''' SQL Server connection string that GetNewConnection uses for every new connection. Assign it
    ''' through SetConString.
    ''' </summary>
    Public Shared ConString As String
    ''' <summary>
    ''' Filled by Fill_TomosTable with one row per Gardetro_ID_TOMOS record: column 1 holds id_tom
    ''' and column 2 holds id_tomos_txt. ConvertTomos_ToString and ConvertTomos_ToInteger scan it
    ''' and throw while it is still Nothing.
    ''' </summary>
    Public Shared TomosTable(,) As String
    ''' <summary>
    ''' Forms part of the per-user settings file name, settings_&lt;UserName&gt;.xml under the base
    ''' directory's 1032 folder, used by Load_Count_fromSettings and Save_Count_toSettings.
    ''' </summary>
    Public Shared UserName As String
    ''' <summary>
    ''' Written into AL_UserID of each row that AuditLog inserts.
    ''' </summary>
    Public Shared User_ID As Integer
    Public Shared TorlafenKeys As Boolean
    Public Shared Mode_Demo As Boolean
    Public Shared Working_Dir As String
    Public Shared WinTemp_Folder As String
    Public Shared Assembly_Ver As String
    'static Project Values
    Public Shared Dimos As String
    ''' <summary>
    ''' Clear_Resources deletes the paths held in the first column of this table.
    ''' </summary>
    Public Shared Files_To_Delete As New DataTable("Files_To_Delete")
    Public Shared ShowTabCivilWed As Boolean

    'dimologio related
    Public Shared Dim_ConString As String
    Public Shared Dim_Connected As Boolean
    Public Shared Dim_SelroTo As Boolean
    Public Shared Dim_DB_OTA As Boolean
    Public Shared Dim_List_Params As Boolean
    ''' <summary>
    ''' Get_Dimotologio_OTA_info sets this field and the two below it, and also stores each of them
    ''' as a default value under the same name.
    ''' </summary>
    Public Shared Dim_OTAID As String
    Public Shared Dim_OTADescr As String
    Public Shared Dim_OTA_NomosDescr As String

    ' Asc and Chr on non-ASCII text need the legacy (Windows) code pages.
    Shared Sub New()
        System.Text.Encoding.RegisterProvider(System.Text.CodePagesEncodingProvider.Instance)
    End Sub
    ''' <summary>
    ''' Reads one value from the per-user settings file. The XPath is
    ''' /Gardetro/&lt;pPraxi&gt;/&lt;pType&gt;_&lt;pPraxi&gt;, so pPraxi "Gen" with pType "Cnt"
    ''' looks up /Gardetro/Gen/Cnt_Gen. The text of that node's first child is returned; in files
    ''' written by Save_Count_toSettings that child is the cnt element. A missing file or a missing
    ''' node gives an empty string, never an exception for those cases.
    ''' </summary>
    Public Shared Function Load_Count_fromSettings(ByVal pPraxi As String, ByVal pType As String) As String
        Dim xmlDoc As New XmlDocument
        ' With no resolver, Load does not fetch external DTDs or entities that the file refers to.
        xmlDoc.XmlResolver = Nothing
        If IO.File.Exists(AppContext.BaseDirectory & "\1032\settings_" & UserName & ".xml") Then
            xmlDoc.Load(AppContext.BaseDirectory & "\1032\settings_" & UserName & ".xml")
            ' pPraxi and pType become element names in the path, so they must be valid XML names
            ' for the query to select anything.
            Dim Node As XmlNode = xmlDoc.SelectSingleNode("/Gardetro/" & pPraxi & "/" & pType & "_" & pPraxi)
            If Not Node Is Nothing Then
                ' Only the first child's text is returned; a node with no children makes
                ' ChildNodes(0) throw.
                Return Node.ChildNodes(0).InnerText
            Else
                Return ""
            End If
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Stores pCnt under the path that Load_Count_fromSettings reads. When the file exists there
    ''' are three cases. If the entry exists, its first child's text is overwritten. If only the
    ''' pPraxi section exists, a new &lt;pType&gt;_&lt;pPraxi&gt; element holding a cnt child is
    ''' appended to it. If neither exists, the whole section is appended to the root element. When
    ''' the file is missing, a new indented UTF-8 file is written that contains just this one entry.
    ''' </summary>
    Public Shared Sub Save_Count_toSettings(ByVal pPraxi As String, ByVal pType As String, ByVal pCnt As String)
        If IO.File.Exists(AppContext.BaseDirectory & "\1032\settings_" & UserName & ".xml") Then
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(AppContext.BaseDirectory & "\1032\settings_" & UserName & ".xml")
            Dim Node As XmlNode = xmlDoc.SelectSingleNode("/Gardetro/" & pPraxi & "/" & pType & "_" & pPraxi)
            If Not Node Is Nothing Then
                Node.ChildNodes(0).InnerText = pCnt
            Else
                ' The entry is missing, so the method looks for its parent section before deciding
                ' how much markup to add.
                Dim TMPNode As XmlNode = xmlDoc.SelectSingleNode("/Gardetro/" & pPraxi)
                If Not TMPNode Is Nothing Then
                    Dim xfg As XmlDocumentFragment = xmlDoc.CreateDocumentFragment()
                    With xfg
                        ' The fragment is built by concatenation, so pType and pPraxi must be
                        ' valid element names and pCnt must not contain markup characters;
                        ' otherwise setting InnerXml throws and nothing is saved.
                        .InnerXml = "<" & pType & "_" & pPraxi & ">" & vbCrLf & "<cnt>" & pCnt & "</cnt>" & vbCrLf & "</" & pType & "_" & pPraxi & ">"
                    End With
                    TMPNode.AppendChild(xfg)
                Else
                    Dim xfg As XmlDocumentFragment = xmlDoc.CreateDocumentFragment()
                    With xfg
                        .InnerXml = "<" & pPraxi & ">" & vbCrLf & "<" & pType & "_" & pPraxi & ">" & vbCrLf & "<cnt>" & pCnt & "</cnt>" & vbCrLf & "</" & pType & "_" & pPraxi & ">" & vbCrLf & "</" & pPraxi & ">"
                    End With
                    ' With no section for pPraxi yet, the new section goes directly under the
                    ' document element, which Load_Count_fromSettings expects to be Gardetro.
                    TMPNode = xmlDoc.DocumentElement
                    TMPNode.AppendChild(xfg)
                End If
            End If
            ' Save rewrites the whole file from the in-memory document, so changes written by
            ' another process between Load and Save are overwritten.
            xmlDoc.Save(AppContext.BaseDirectory & "\1032\settings_" & UserName & ".xml")
        Else
            Dim xmlset As New XmlWriterSettings()
            xmlset.Encoding = System.Text.Encoding.UTF8
            xmlset.Indent = True
            ' The path is the same one that Load_Count_fromSettings checks, so the next read finds
            ' this new file.
            Dim SettingsWriter As XmlWriter = XmlWriter.Create(AppContext.BaseDirectory & "\1032\settings_" & UserName & ".xml", xmlset)
            ' Any failure while creating the new file is swallowed; the count is then not saved
            ' and the caller is not told.
            Try
                With SettingsWriter
                    .WriteStartDocument()
                    .WriteComment("Settings")
                    .WriteStartElement("Gardetro")
                    .WriteStartElement(pPraxi)
                    .WriteStartElement(pType & "_" & pPraxi)
                    .WriteStartElement("cnt")
                    .WriteString(pCnt)
                    .WriteEndElement()
                    .WriteEndElement()
                    .WriteEndElement()
                    .WriteEndElement()
                    .WriteEndDocument()
                    .Close()
                End With
            Catch ex As System.Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Runs pSQL on a new connection and returns the first column of the first row as a string. Any
    ''' exception, including a connection that failed to open or a DBNull that cannot become a
    ''' String, gives an empty string instead. A query that returns no rows gives Nothing, which VB
    ''' string comparisons treat as equal to "".
    ''' </summary>
    Public Shared Function Execute_ScalarSQL(ByVal pSQL As String) As String
        Dim lRet As String
        Dim conn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand(pSQL, conn)
        lRet = ""
        Try
            ' ExecuteScalar returns Object; the late-bound assignment converts it to String, and
            ' that conversion is where a DBNull result throws.
            lRet = cmd.ExecuteScalar()
        Catch ex As Exception
            lRet = ""
        Finally
            ' The Finally block releases the command and connection on every path, including when
            ' GetNewConnection returned a connection it could not open.
            If Not cmd Is Nothing Then
                cmd.Dispose()
            End If
            If Not conn Is Nothing Then
                If conn.State <> ConnectionState.Closed Then
                    conn.Close()
                End If
                conn.Dispose()
            End If
        End Try
        Return lRet
    End Function
    ''' <summary>
    ''' Returns a two-item list, LixiarxosID followed by LixiarxosName, for the first
    ''' Gardetro_Lixiarxos row whose ActiveFrom..ActiveTo range contains pDT. An empty list means no
    ''' row matched or the query failed, because errors are swallowed.
    ''' </summary>
    Public Shared Function Get_Lixiarxo(ByVal pDT As String) As ArrayList

        Dim ds As New DataSet
        Dim arr As New ArrayList
        Try
            ' pDT is embedded as a quoted literal with apostrophes doubled, so SQL Server converts
            ' the text to the column type; the text must be a date the server can parse.
            ds = GetDataSet("select LixiarxosID, LixiarxosName from Gardetro_Lixiarxos where '" & Replace(pDT, "'", "''") & "' >= ActiveFrom and '" & Replace(pDT, "'", "''") & "' <= ActiveTo")
            ' Both checks are needed because a query can succeed with no table or with an empty
            ' one; either case leaves the list empty.
            If ds.Tables.Count > 0 Then
                If ds.Tables(0).Rows.Count > 0 Then
                    ' When ranges overlap, only the first row is used, and its order is whatever
                    ' the server returns, since the query has no ORDER BY.
                    arr.Add(ds.Tables(0).Rows(0)("LixiarxosID"))
                    arr.Add(ds.Tables(0).Rows(0)("LixiarxosName"))
                End If
            End If
        Catch ex As Exception
        End Try
        Return arr
    End Function
    ''' <summary>
    ''' Serializes obj with XmlSerializer into memory, then lets DataSet.ReadXml infer tables from
    ''' that XML, so nested objects and collections become related tables. obj must not be Nothing,
    ''' because its runtime type selects the serializer.
    ''' </summary>
    Public Shared Function Convert_ObjectToDS(ByVal obj As Object) As DataSet
        Dim t As New Xml.Serialization.XmlSerializer(obj.GetType)
        Dim ms As New System.IO.MemoryStream
        Dim ds As New DataSet
        t.Serialize(ms, obj)
        ' After Serialize the stream sits at its end; without rewinding, ReadXml would read
        ' nothing.
        ms.Position = 0
        ds.ReadXml(ms)
        Return ds
    End Function
    ''' <summary>
    ''' Inserts one Torlafen_AuditLog row for a data change. Every row records the application,
    ''' user, machine name, action code and WhoCalls (in AL_Table), and the server time comes from
    ''' getdate(). For U_R and I_R, Curr_DataObj is serialized to XML bytes and stored in
    ''' AL_Data_Curr; D_R, R_D and U_D store only Rec_ID. Errors are rethrown after the command and
    ''' connection are released.
    ''' </summary>
    Public Shared Sub AuditLog(ByVal WhoCalls As String, ByVal Curr_DataObj As Object, ByVal pAction As String, ByVal Rec_ID As String)
        Dim conn As SqlConnection = GetNewConnection()
        Dim bret() As Byte = Nothing
        Dim s As String
        Dim lret As Integer
        s = ""
        Dim cmd As SqlCommand = Nothing
        Dim ms As MemoryStream = New MemoryStream
        Try
            ' When no object is passed, bret stays Nothing and the U_R and I_R branches below add
            ' neither the data nor the record ID.
            If Not Curr_DataObj Is Nothing Then
                Dim t As New Xml.Serialization.XmlSerializer(Curr_DataObj.GetType)
                ' The stored bytes are the XML form of the object, so it can be read back with an
                ' XmlSerializer for the same type.
                t.Serialize(ms, Curr_DataObj)
                ReDim bret(CInt(ms.Length))
                bret = ms.ToArray
            End If
            cmd = New SqlCommand(s, conn)
            ' Each action code chooses its own INSERT text. Parameters added in a branch must
            ' match that text's placeholders; the five shared parameters are added after the
            ' Select Case.
            Select Case pAction
                Case "U_R"
                    cmd.CommandText = "Insert into Torlafen_AuditLog (AL_AppID, AL_UserID, AL_PC_Name, AL_Action, AL_Table, AL_Data_Curr, AL_Rec_ID, AL_DateIn) values (@AL_AppID, @AL_UserID, @AL_PC_Name, @AL_Action, @AL_Table, @AL_Data_Curr, @AL_Rec_ID, getdate())"
                    ' Rec_ID and the serialized bytes are added together, and only when
                    ' serialization produced bytes.
                    If Not bret Is Nothing Then '------- AUDIT LOG UPDATE -----
                        cmd.Parameters.AddWithValue("@AL_Rec_ID", Rec_ID)
                        cmd.Parameters.AddWithValue("@AL_Data_Curr", bret)
                    End If
                Case "D_R"
                    cmd.CommandText = "Insert into Torlafen_AuditLog (AL_AppID, AL_UserID, AL_PC_Name, AL_Action, AL_Table, AL_Rec_ID, AL_DateIn) values (@AL_AppID, @AL_UserID, @AL_PC_Name, @AL_Action, @AL_Table, @AL_Rec_ID, getdate())"
                    cmd.Parameters.AddWithValue("@AL_Rec_ID", Rec_ID)
                Case "I_R"
                    cmd.CommandText = "Insert into Torlafen_AuditLog (AL_AppID, AL_UserID, AL_PC_Name, AL_Action, AL_Table, AL_Data_Curr, AL_Rec_ID, AL_DateIn) values (@AL_AppID, @AL_UserID, @AL_PC_Name, @AL_Action, @AL_Table, @AL_Data_Curr, @AL_Rec_ID, getdate())"
                    If Not bret Is Nothing Then
                        cmd.Parameters.AddWithValue("@AL_Rec_ID", Rec_ID)
                        cmd.Parameters.AddWithValue("@AL_Data_Curr", bret)
                    End If
                Case "R_D"
                    cmd.CommandText = "Insert into Torlafen_AuditLog (AL_AppID, AL_UserID, AL_PC_Name, AL_Action, AL_Table, AL_Rec_ID, AL_DateIn) values (@AL_AppID, @AL_UserID, @AL_PC_Name, @AL_Action, @AL_Table, @AL_Rec_ID, getdate())"
                    cmd.Parameters.AddWithValue("@AL_Rec_ID", Rec_ID)
                Case "U_D"
                    cmd.CommandText = "Insert into Torlafen_AuditLog (AL_AppID, AL_UserID, AL_PC_Name, AL_Action, AL_Table, AL_Rec_ID, AL_DateIn) values (@AL_AppID, @AL_UserID, @AL_PC_Name, @AL_Action, @AL_Table, @AL_Rec_ID, getdate())"
                    cmd.Parameters.AddWithValue("@AL_Rec_ID", Rec_ID)
            End Select
            ' These five parameters appear in every INSERT text above, so they are added once for
            ' all actions.
            cmd.Parameters.AddWithValue("@AL_AppID", App_ID)
            cmd.Parameters.AddWithValue("@AL_UserID", User_ID)
            cmd.Parameters.AddWithValue("@AL_PC_Name", System.Environment.MachineName)
            cmd.Parameters.AddWithValue("@AL_Action", pAction)
            cmd.Parameters.AddWithValue("@AL_Table", WhoCalls)
            cmd.ExecuteNonQuery()
            ' The command is reused on the same connection, so @@IDENTITY here returns the
            ' identity value created by the insert just run.
            cmd.CommandText = "select @@IDENTITY"
            lret = cmd.ExecuteScalar()
        Catch ex As Exception
            Throw ex
        Finally
            cmd.Dispose()
            conn.Close()
            conn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the Gardetro_Pic rows for record pID of table pTable. The record ID goes in as a
    ''' parameter, while the table name is embedded as a quoted literal with apostrophes doubled.
    ''' </summary>
    Public Shared Sub DeleteSqlTorlafen_Pic(ByVal pID As String, ByVal pTable As String)
        Dim conn As SqlConnection = GetNewConnection()
        Try
            ' RecID and TableName together identify the rows, so the same record ID under another
            ' table name is not touched.
            Dim cmd As New SqlCommand("Delete from Gardetro_Pic where RecID=@RecID and TableName='" & Replace(pTable, "'", "''") & "'", conn)
            cmd.Parameters.AddWithValue("@RecID", pID)
            cmd.ExecuteReader()
            cmd.Dispose()
        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
            conn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Returns True when the total equals alive plus born-dead plus dead, with empty strings
    ''' counted as zero. Total 4, alive 2, born-dead 1, dead 1 gives 4-2-1-1 = 0, so True; total 4,
    ''' alive 3, born-dead 1, dead 1 gives -1, so False. A non-numeric value makes CInt throw, and
    ''' the exception reaches the caller.
    ''' </summary>
    Public Shared Function Valid_Statistical_Children_Sum(ByVal pTotalChildren As String, ByVal pChildAlive As String, ByVal pChildDead As String, ByVal pChildBornDead As String) As Boolean
        Dim lret As Boolean = False
        Try
            If pTotalChildren = "" Then
                ' Assigning 0 to a String parameter stores "0", which CInt below reads back as
                ' zero.
                pTotalChildren = 0
            End If
            If pChildAlive = "" Then
                pChildAlive = 0
            End If
            If pChildBornDead = "" Then
                pChildBornDead = 0
            End If
            If pChildDead = "" Then
                pChildDead = 0
            End If

            ' The check uses exact equality, so a total larger than the sum fails just as a
            ' smaller one does.
            If CInt(pTotalChildren) - CInt(pChildAlive) - CInt(pChildBornDead) - CInt(pChildDead) = 0 Then
                lret = True
            Else
                lret = False
            End If
        Catch ex As System.Exception
            Throw ex
        End Try
        Return lret
    End Function
    ''' <summary>
    ''' Returns True when Gardetro_Gen already holds a row with this ID_Etos, ID_Tomos and
    ''' ID_ArTomos. The T-SQL batch selects 1 or 0, and the scalar is converted to Boolean, so 1
    ''' becomes True and 0 becomes False.
    ''' </summary>
    Public Shared Function Check_Gen_Tomos_LeapForward(ByVal pEtos As String, ByVal pTomos As String, ByVal pArTomos As String) As Boolean
        Dim lResult As Boolean
        Dim conn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        '--- Χρήση για διαγραφή μιας εγγραφής σταμονένας, που δεν είναι τελεταία σε ΑρΤομο (μέσα στο ίδιο Έτος/Τομο) ---
        Dim SqlStr As String = "if exists(select * from Gardetro_Gen where ID_Etos = @ID_Etos and ID_Tomos = '" & Replace(pTomos, "'", "''") & "' and ID_ArTomos = @ID_ArTomos)" & vbCrLf & "Begin" & vbCrLf & "Select 1" & vbCrLf & "End" & vbCrLf & _
        "ELSE" & vbCrLf & "Begin" & vbCrLf & "Select 0" & vbCrLf & "End"

        Try
            cmd.Connection = conn
            cmd.CommandText = SqlStr
            cmd.CommandType = CommandType.Text
            ' Year and number go in as parameters, while pTomos is embedded as a quoted literal
            ' with apostrophes doubled.
            cmd.Parameters.AddWithValue("@ID_Etos", pEtos)
            cmd.Parameters.AddWithValue("@ID_ArTomos", pArTomos)
            lResult = cmd.ExecuteScalar
        Catch ex As Exception
            Throw ex
        Finally
            cmd.Dispose()
            conn.Close()
            conn.Dispose()
        End Try
        Return lResult
    End Function

    '-------------------------- Level voithies methodoi DB functions -------------------------------------
    Public Shared Sub Fix_OLDUserPASSWDS(Optional ByVal pUserPass As String = "")
        ' Re-encodes the stored passwords in TorlaFen_User with EncryptText, either for every user
        ' or only for the user whose stored value equals pUserPass. A value already in the
        ' "#"-terminated hex form is first turned back into characters, with each hex part used
        ' directly as the character code and no shift. For example, "41#42#" becomes "AB" and is
        ' stored as "46#47#". Any other value is encoded as it stands.
        Dim conn As SqlConnection, cmd As SqlCommand
        conn = GetNewConnection()
        Dim read As SqlDataReader
        Dim strTMP As String = ""
        Dim curr_User As AppUser
        Dim charCH As Object = Nothing
        Dim pUPass As String = ""
        cmd = Nothing
        curr_User = New AppUser

        If pUserPass = "" Then
            ' Without an argument, every user row is rewritten.
            cmd = New SqlCommand("SELECT * from TorlaFen_User", conn)
        Else
            cmd = New SqlCommand("SELECT * from TorlaFen_User where UserPass = '" & Replace(pUserPass, "'", "''") & "'", conn)
        End If
        ' The reader stays open on this connection for the whole loop. Each update goes through
        ' GetDataSet, which opens its own connection, so the updates do not need this reader to be
        ' closed.
        read = cmd.ExecuteReader
        While read.Read
            strTMP = ""
            curr_User = New AppUser
            curr_User.UserID = Convert.ToInt32(read("UserID"))
            curr_User.UserPass = "" & read("UserPass")
            If curr_User.UserPass <> "" Then
                Dim sr() As String = Split(curr_User.UserPass, "#")
                ' The hex form is recognised only when the value contains "#" and ends with it,
                ' which makes the last Split element empty.
                If InStr(curr_User.UserPass, "#", CompareMethod.Text) > 0 AndAlso sr(sr.Length - 1) = "" Then
                    For i As Integer = 0 To sr.Length - 1
                        If sr(i) <> "" Then
                            ' Val with the "&H" prefix reads each part as hexadecimal; empty parts
                            ' are skipped, so the trailing "#" adds nothing.
                            strTMP &= Chr(Val("&H" & sr(i)))
                        End If
                    Next
                    charCH = strTMP.Chars(0)
                    ' Comparing a Char with Nothing tests for Chr(0), the default Char value; when
                    ' the first decoded character is Chr(0), the stored text is encoded unchanged
                    ' instead.
                    If charCH = Nothing Then
                        pUPass = curr_User.UserPass
                    Else
                        pUPass = strTMP
                    End If
                Else
                    pUPass = curr_User.UserPass
                End If
                ' Whichever branch ran, the value written back is the EncryptText form of the
                ' plain text.
                pUPass = EncryptText(pUPass)
                ' The encoded text contains only hex digits and "#", so it cannot contain an
                ' apostrophe that would end the literal early.
                GetDataSet("update Torlafen_User set UserPass = '" & pUPass & "' where UserID=" & CType(curr_User.UserID, String))
            End If
        End While
        ' The reader, command and connection are released only after the loop; an exception inside
        ' the loop skips these lines.
        read.Close()
        cmd.Dispose()
        conn.Close()
        conn.Dispose()
    End Sub
    'Duplicates
    Public Shared Function Check_Duplicates_Gen(ByVal pName As String, ByVal pLastN As String, ByVal pMotherN As String, ByVal pMotherLastN As String, ByVal pBirthDate As String, ByVal pBirthPlace As String, ByVal pBirth_ChildAA As String) As Boolean
        ' Reports whether Gardetro_Gen already has a birth entry that matches the given names,
        ' date, place and child order. Child_LName is always compared, even when empty. Each other
        ' text argument adds its condition only when it is not empty. The result is True as soon
        ' as one row is read.
        Dim bResult As Boolean
        Dim strSQL As String = ""
        Dim conn As SqlConnection = GetNewConnection()
        Dim datareader As SqlDataReader = Nothing
        Dim sqlcmd As SqlCommand
        Try

            strSQL = "select * from gardetro_gen where Child_LName='" & Replace(pLastN, "'", "''") & "'"
            If Not pName = "" Then
                strSQL &= " and Child_FName='" & Replace(pName, "'", "''") & "'"
            End If
            If Not pBirthDate = "" Then
                ' The date text is parsed with the current culture and written as a yyyy-MM-dd
                ' literal; text that cannot be parsed throws before the query runs.
                strSQL &= " and Birth_Date='" & Convert.ToDateTime(pBirthDate).ToString("yyyy-MM-dd") & "'"
            End If
            If Not pMotherN = "" Then
                strSQL &= " and MA_Fname='" & Replace(pMotherN, "'", "''") & "'"
            End If
            If Not pMotherLastN = "" Then
                strSQL &= " and MA_Lname='" & Replace(pMotherLastN, "'", "''") & "'"
            End If
            If Not pBirthPlace = "" Then
                strSQL &= " and Birth_Place='" & Replace(pBirthPlace, "'", "''") & "'"
            End If
            ' pBirth_ChildAA has three cases: the text "Null" matches rows where the column is
            ' NULL, Nothing adds no condition, and any other value is compared through the
            ' @Birth_ChildAA parameter.
            If pBirth_ChildAA = "Null" Then
                strSQL &= " and Birth_ChildAA is " & pBirth_ChildAA
            Else
                If Not pBirth_ChildAA Is Nothing Then
                    strSQL &= " and Birth_ChildAA=@Birth_ChildAA"
                End If
            End If
            sqlcmd = New SqlCommand(strSQL, conn)
            ' The parameter is also added in the "Null" case, where the SQL text has no
            ' placeholder for it; an unused parameter does not change the query.
            If Not pBirth_ChildAA Is Nothing Then
                sqlcmd.Parameters.AddWithValue("@Birth_ChildAA", pBirth_ChildAA)
            End If
            datareader = sqlcmd.ExecuteReader
            ' Only existence matters, so one row is enough.
            If datareader.Read() Then
                bResult = True
            Else
                bResult = False
            End If
            sqlcmd.Dispose()
        Catch ex As Exception
            bResult = False
            Throw ex
        Finally
            ' The reader is closed before the connection is disposed on every path, including when
            ' the query threw.
            If Not datareader Is Nothing Then
                datareader.Close()
            End If
            conn.Dispose()
        End Try
        Return bResult
    End Function
    ''' <summary>
    ''' Reports whether Gardetro_Wed holds a marriage with the same husband and wife names, date and
    ''' place. Unlike Check_Duplicates_Gen, all four names and the place are always compared, even
    ''' when empty. pDate "Null" matches a NULL W_Date; any other value must parse as a date.
    ''' </summary>
    Public Shared Function Check_Duplicates_Wed(ByVal pH_Name As String, ByVal pH_LastN As String, ByVal pW_Name As String, ByVal pW_LastN As String, ByVal pDate As String, ByVal pPlace As String) As Boolean
        Dim bResult As Boolean
        Dim strSQL As String = ""
        Dim conn As SqlConnection = GetNewConnection()
        Dim datareader As SqlDataReader = Nothing
        Dim sqlcmd As SqlCommand
        Try

            ' The apostrophe that closes the F_LName literal is not in this string. Both branches
            ' below start with it, so an edit to either branch must keep it.
            strSQL = "select * from gardetro_Wed where M_FName='" & Replace(pH_Name, "'", "''") & "' and M_LName='" & Replace(pH_LastN, "'", "''") & "' and F_FName='" & Replace(pW_Name, "'", "''") & "' and F_LName='" & Replace(pW_LastN, "'", "''")
            If pDate = "Null" Then
                strSQL &= "' and W_Date is Null and W_Place='" & Replace(pPlace, "'", "''") & "'"
            Else
                ' The date is parsed with the current culture and sent as a yyyy-MM-dd literal.
                strSQL &= "' and W_Date='" & Convert.ToDateTime(pDate).ToString("yyyy-MM-dd") & "' and W_Place='" & Replace(pPlace, "'", "''") & "'"
            End If
            sqlcmd = New SqlCommand(strSQL, conn)
            datareader = sqlcmd.ExecuteReader
            ' With no row, bResult keeps its default value, False.
            If datareader.Read() Then
                bResult = True
            End If
            sqlcmd.Dispose()
        Catch ex As Exception
            bResult = False
            Throw ex
        Finally
            If Not datareader Is Nothing Then
                datareader.Close()
            End If
            conn.Dispose()
        End Try
        Return bResult
    End Function
    ''' <summary>
    ''' Duplicate check for Gardetro_Death on first name, last name, death date and place, all
    ''' always compared. pDate "Null" matches a NULL Death_Date; otherwise the text must parse as a
    ''' date.
    ''' </summary>
    Public Shared Function Check_Duplicates_Death(ByVal pName As String, ByVal pLastN As String, ByVal pDate As String, ByVal pPlace As String) As Boolean
        Dim bResult As Boolean
        Dim strSQL As String = ""
        Dim conn As SqlConnection = GetNewConnection()
        Dim datareader As SqlDataReader = Nothing
        Dim sqlcmd As SqlCommand
        Try
            ' As in Check_Duplicates_Wed, the apostrophe that closes Dead_Lname comes from the
            ' branch strings below.
            strSQL = "select * from gardetro_Death where Dead_Fname='" & Replace(pName, "'", "''") & "' and Dead_Lname='" & Replace(pLastN, "'", "''")
            If pDate = "Null" Then
                strSQL &= "' and Death_Date is Null and Death_Place='" & Replace(pPlace, "'", "''") & "'"
            Else
                strSQL &= "' and Death_Date='" & Convert.ToDateTime(pDate).ToString("yyyy-MM-dd") & "' and Death_Place='" & Replace(pPlace, "'", "''") & "'"
            End If
            sqlcmd = New SqlCommand(strSQL, conn)
            datareader = sqlcmd.ExecuteReader
            If datareader.Read() Then
                bResult = True
            End If
            sqlcmd.Dispose()
        Catch ex As Exception
            bResult = False
            Throw ex
        Finally
            If Not datareader Is Nothing Then
                datareader.Close()
            End If
            conn.Dispose()
        End Try
        Return bResult
    End Function
    ''' <summary>
    ''' Duplicate check for Gardetro_SS on the four names, plus SS_SPraxi when it is not empty and
    ''' SS_Date unless pSS_Date is "Null". Here "Null" drops the date condition instead of matching
    ''' NULL dates, so a matching row with any date, or none, counts as a duplicate.
    ''' </summary>
    Public Shared Function Check_Duplicates_SS(ByVal pH_Name As String, ByVal pH_LastN As String, ByVal pW_Name As String, ByVal pW_LastN As String, ByVal pSS_Date As String, ByVal pSS_SPraxi As String) As Boolean
        Dim bResult As Boolean
        Dim strSQL As String = ""
        Dim conn As SqlConnection = GetNewConnection()
        Dim datareader As SqlDataReader = Nothing
        Dim sqlcmd As SqlCommand
        Try
            ' This string closes its own last literal and ends with a space, so the optional
            ' conditions can be appended directly.
            strSQL = "select * from gardetro_SS where M_FName='" & Replace(pH_Name, "'", "''") & "' and M_LName='" & Replace(pH_LastN, "'", "''") & "' and F_FName='" & Replace(pW_Name, "'", "''") & "' and F_LName='" & Replace(pW_LastN, "'", "''") & "' "
            If Not pSS_SPraxi = "" Then
                strSQL &= " and SS_SPraxi = '" & Replace(pSS_SPraxi, "'", "''") & "'"
            End If
            If Not pSS_Date = "Null" Then
                strSQL &= " and SS_Date='" & Convert.ToDateTime(pSS_Date).ToString("yyyy-MM-dd") & "'"
            End If
            sqlcmd = New SqlCommand(strSQL, conn)
            datareader = sqlcmd.ExecuteReader
            If datareader.Read() Then
                bResult = True
            End If
            sqlcmd.Dispose()
        Catch ex As Exception
            bResult = False
            Throw ex
        Finally
            If Not datareader Is Nothing Then
                datareader.Close()
            End If
            conn.Dispose()
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' Returns EkthCat_Template for the given category, or an empty string when there is no row or
    ''' the column is NULL.
    ''' </summary>
    Public Shared Function Get_EkthTemplate(ByVal EkthCat_ID As String) As String
        Dim conn As SqlConnection = GetNewConnection()
        Dim datareader As SqlDataReader = Nothing
        Dim strTEMPL As String = ""
        Try

            Dim sqlcmd As New SqlCommand("select EkthCat_Template from Gardetro_EkthCat where EkthCat_ID=@EkthCat_ID", conn)
            sqlcmd.Parameters.AddWithValue("@EkthCat_ID", EkthCat_ID)
            datareader = sqlcmd.ExecuteReader
            If datareader.Read() Then
                ' Column 0 is the only column selected, so the DBNull test and the read by name
                ' refer to the same value.
                If Not datareader.Item(0) Is DBNull.Value Then
                    strTEMPL = datareader("EkthCat_Template")
                Else
                    strTEMPL = ""
                End If
            Else
                strTEMPL = ""
            End If
            sqlcmd.Dispose()
        Catch ex As System.Exception
            Throw ex
        Finally
            If Not datareader Is Nothing Then
                datareader.Close()
            End If
            conn.Dispose()
        End Try
        Return strTEMPL
    End Function
    ''' <summary>
    ''' Proposes the next Tag_Name for Torlafen_Reports as a two-digit string: the largest existing
    ''' value plus 1, with a leading zero added for a single digit. A maximum of "07" gives "08",
    ''' "09" gives "10", and an empty table gives "01".
    ''' </summary>
    Public Shared Function MaxReport_TagName() As String
        Dim conn As SqlConnection = GetNewConnection()
        Dim datareader As SqlDataReader = Nothing
        Dim strMaxTagName As String = ""
        Try
            Dim sqlCmd As SqlCommand = New SqlCommand("select max(Tag_Name) as M_T from Torlafen_Reports", conn)
            datareader = sqlCmd.ExecuteReader
            If datareader.Read Then
                If Not (DBNull.Value Is datareader.Item("M_T")) Then
                    ' The stored maximum is added to 1 through late binding, so it must be numeric
                    ' text; the sum becomes a string again when assigned.
                    strMaxTagName = datareader.Item("M_T") + 1
                    ' Συμπλήρωση μηδενικού όταν ο αριθμός έχει μέγεθος 1 ψηφίου
                    strMaxTagName = IIf(strMaxTagName.Length = 1, 0 & strMaxTagName, strMaxTagName)
                Else
                    strMaxTagName = "01"
                End If
            Else
                strMaxTagName = "01"
            End If
        Catch ex As System.Exception
            Throw ex
        Finally
            If Not datareader Is Nothing Then
                datareader.Close()
            End If
            conn.Dispose()
        End Try
        Return strMaxTagName
    End Function
    ''' <summary>
    ''' Returns the highest S_ID in the Scripts table reached through Update_ConString, among rows
    ''' that pass the S_Statement test, have S_Data equal to -1 and have this App_ID. Returns 0 when
    ''' nothing qualifies. The connection uses OLE DB, so Update_ConString names the provider and
    ''' source.
    ''' </summary>
    Public Shared Function MaxUpdateVersion(ByVal STRPath As String) As Integer
        Dim lResult As Integer
        Dim conn As New OleDbConnection
        Dim readercmd As OleDbDataReader = Nothing
        Dim cmd As OleDbCommand
        Dim strSql As String = ""
        conn.ConnectionString = Update_ConString
        Try
            conn.Open()
            strSql = "SELECT max(S_ID) as MaxID from Scripts where (S_Statement is not Null or S_Statement <> '') and S_Data = -1 and S_App_ID = " & App_ID
            cmd = New OleDbCommand(strSql, conn)
            readercmd = cmd.ExecuteReader
            cmd.Dispose()
            If readercmd.Read Then
                ' An empty match makes max() return NULL, and IIf turns that into 0. IIf evaluates
                ' both branches, which is harmless here because neither has side effects.
                lResult = IIf(readercmd("MaxID") Is DBNull.Value, 0, readercmd("MaxID"))
            End If
        Catch ex As System.Exception
            Throw ex
        Finally
            If Not readercmd Is Nothing Then
                readercmd.Close()
            End If
            conn.Dispose()
        End Try
        Return lResult
    End Function

    '----------------------------------- SelroTo Params Table Functions ----------------------------------------
    Public Shared Sub Icon_Dimou(ByVal path As String)
        ' Writes path into Icon_Dimou of every SelroTo_Params row, because the UPDATE has no WHERE
        ' clause.
        Dim sqlConn As SqlConnection = GetNewConnection()
        Dim sqlcmd As New SqlCommand
        sqlcmd.Connection = sqlConn
        ' The path is embedded as a quoted literal with apostrophes doubled.
        sqlcmd.CommandText = "Update SelroTo_Params set Icon_Dimou = '" & Replace(path, "'", "''") & "'"
        Dim r As SqlDataReader = sqlcmd.ExecuteReader
        r.Close()
        sqlcmd.Dispose()
        sqlConn.Dispose()
        sqlConn.Close()
    End Sub

    '----------------------------------------- General -----------------------------------------------------
    '''<summary>
    '''Ορισμός στοιχείων δημότη για Αρθρα οταν εμφανίζονται στο Ληξιαρχείο
    '''</summary>
    Public Shared Function Grant_Dimotikotita(ByVal G As Gardetro_Gen) As Gardetro_Gen
        ' Decides which parent's place data the child takes. When the father's FA_Dim_OtaKALID is
        ' present, Child_DimMiteras becomes 0 and the father's IDs are used; otherwise it becomes
        ' 1 and the mother's IDs are used. The Child_Mar_* fields are copied only when Child_Sex
        ' is "Α"; for any other value they keep what G held.
        Dim lGenDto As New Gardetro_Gen
        ' The new instance created on the line above is replaced at once, so lGenDto is whatever G
        ' is.
        lGenDto = G
        If Not G.FA_Dim_OtaKALID Is Nothing Then
            lGenDto.Child_DimMiteras = 0
            If G.Child_Sex = "Α" Then
                lGenDto.Child_Mar_OtaKALID = G.FA_Dim_OtaKALID
                lGenDto.Child_Mar_OtaID = G.FA_Dim_OtaID
                lGenDto.Child_Mar_DDID = G.FA_Dim_DDID
            End If
        Else
            lGenDto.Child_DimMiteras = 1
            If G.Child_Sex = "Α" Then
                lGenDto.Child_Mar_OtaKALID = G.MA_Dim_OtaKALID
                lGenDto.Child_Mar_OtaID = G.MA_Dim_OtaID
                lGenDto.Child_Mar_DDID = G.MA_Dim_DDID
            End If
        End If
        Return lGenDto
    End Function
    ''' <summary>
    ''' Returns the ODOS text of the Gardetro_Klinikes row with ClinicID C_ID, or an empty string
    ''' when there is no row. Prefixing "" with &amp; also turns a DBNull column into "".
    ''' </summary>
    Public Shared Function Get_Clinic_Place(ByVal C_ID As String) As String
        Dim lret As String = ""
        Dim conn As SqlConnection = GetNewConnection()
        Dim da As SqlDataAdapter = New SqlDataAdapter("Select ODOS from Gardetro_Klinikes where ClinicID=@ClinicID", conn)
        da.SelectCommand.Parameters.AddWithValue("@ClinicID", C_ID)
        Dim ds As DataSet = New DataSet()
        da.Fill(ds)
        If Not da Is Nothing Then
            ' Fill always creates the result table for a successful SELECT, so Tables(0) exists
            ' even when it has no rows.
            If ds.Tables(0).Rows.Count > 0 Then
                lret = "" & ds.Tables(0).Rows(0)("ODOS")
            End If
        End If
        da.Dispose()
        ds.Dispose()
        conn.Dispose()
        conn.Close()
        Return lret
    End Function
    '-------------------Constring String Encryption-------------------------
    Public Shared Function Encrypt_Constring(ByVal s As String) As String
        ' Encodes the values of the Server, Database, User ID and Password parts of a connection
        ' string with EncryptText, and keeps the other parts and the ";" layout as they are. A
        ' part is recognised when InStr finds the keyword in it, and its value is everything after
        ' the first "=". For example, "Server=ab;Database=x" becomes "Server=66#67#;Database=7D#".
        ' The keyword is written back with this fixed spelling.
        Dim ws As String = ""
        Dim conpar() As String = Split(s, ";")
        Dim i As Integer
        If conpar.Length > 0 Then
            For i = 0 To conpar.Length - 1
                ' An encoded value holds only hex digits and "#", so a rewritten part cannot match
                ' a later keyword check in the same pass.
                If InStr(conpar(i), "Server") > 0 Then
                    conpar(i) = "Server=" & EncryptText(Mid(conpar(i), InStr(conpar(i), "=") + 1))
                End If
                If InStr(conpar(i), "Database") > 0 Then
                    conpar(i) = "Database=" & EncryptText(Mid(conpar(i), InStr(conpar(i), "=") + 1))
                End If
                If InStr(conpar(i), "User ID") > 0 Then
                    conpar(i) = "User ID=" & EncryptText(Mid(conpar(i), InStr(conpar(i), "=") + 1))
                End If
                If InStr(conpar(i), "Password") > 0 Then
                    conpar(i) = "Password=" & EncryptText(Mid(conpar(i), InStr(conpar(i), "=") + 1))
                End If
            Next
            ' Rejoining from the split array keeps empty parts, so a trailing ";" survives.
            ws &= conpar(0)
            For i = 1 To conpar.Length - 1
                ws &= ";" & conpar(i)
            Next
        End If
        Return ws
    End Function
    Public Shared Function Decrypt_Constring(ByVal s As String) As String
        ' Reverses Encrypt_Constring for the same four keywords by applying DecryptText to each
        ' value. Values that do not end in "#" pass through DecryptText unchanged, so an unencoded
        ' connection string comes back as it was.
        Dim ws As String = ""
        Dim conpar() As String = Split(s, ";")
        Dim i As Integer
        If conpar.Length > 0 Then
            For i = 0 To conpar.Length - 1
                If InStr(conpar(i), "Server") > 0 Then
                    conpar(i) = "Server=" & DecryptText(Mid(conpar(i), InStr(conpar(i), "=") + 1))
                End If
                If InStr(conpar(i), "Database") > 0 Then
                    conpar(i) = "Database=" & DecryptText(Mid(conpar(i), InStr(conpar(i), "=") + 1))
                End If
                If InStr(conpar(i), "User ID") > 0 Then
                    conpar(i) = "User ID=" & DecryptText(Mid(conpar(i), InStr(conpar(i), "=") + 1))
                End If
                If InStr(conpar(i), "Password") > 0 Then
                    conpar(i) = "Password=" & DecryptText(Mid(conpar(i), InStr(conpar(i), "=") + 1))
                End If
            Next
            ' The parts are rejoined with ";" exactly as in Encrypt_Constring, so applying the two
            ' methods one after the other gives back the original layout.
            ws &= conpar(0)
            For i = 1 To conpar.Length - 1
                ws &= ";" & conpar(i)
            Next
        End If
        Return ws
    End Function
    ''' <summary>
    ''' Encodes each character as the hex of its Asc code plus 5, followed by "#". For example, "A"
    ''' (65) becomes 70, which is hex "46", giving "46#". Asc relies on the ANSI code page that the
    ''' shared constructor registers. An empty input gives an empty string.
    ''' </summary>
    Public Shared Function EncryptText(ByVal str As String) As String
        Dim out As String = ""
        For i As Integer = 1 To Len(str)
            out &= Hex(Asc(Mid$(str, i, 1)) + 5) & "#"
        Next
        Return out
    End Function
    ''' <summary>
    ''' Reverses EncryptText: each non-empty "#"-separated hex part, minus 5, becomes a character,
    ''' so "46#47#" gives "AB". Input that lacks "#" or does not end with it is returned unchanged,
    ''' and so is input whose first decoded character is Chr(0).
    ''' </summary>
    Public Shared Function DecryptText(ByVal str As String) As String
        Dim out As String = ""
        Dim ch As Object = Nothing
        Dim s() As String = Split(str, "#")
        ' This is the same format test used in Fix_OLDUserPASSWDS: a "#" present and an empty last
        ' element after Split.
        If InStr(str, "#", CompareMethod.Text) > 0 AndAlso s(s.Length - 1) = "" Then
            For i As Integer = 0 To s.Length - 1
                If s(i) <> "" Then
                    out &= Chr(Val("&H" & s(i)) - 5)
                End If
            Next
            ch = out(0)
            ' As in Fix_OLDUserPASSWDS, comparing the first Char with Nothing tests for Chr(0).
            If ch = Nothing Then
                Return str
            Else
                Return out
            End If
        Else
            Return str
        End If
    End Function
    '----------------------------------------------------------------------
    'integration with dimologia
    Public Shared Function Get_Dimotologio_OTA_info() As Boolean
        ' Reads the current OTA ID, its OtaDescr and the related NomosDescr from DimParam, joined
        ' to ListOta and ListNomos, in the database at Dim_ConString. It copies them into the
        ' Dim_OTA* fields and saves each one as a default value by name. It returns True after
        ' saving. Any exception, including one from a query that returns no row, is written to the
        ' console, and the function then ends with its default result, False.
        Dim cn As New SqlClient.SqlConnection(Dim_ConString)
        Dim strSql As String = ""
        Dim dvDefValue As New DefaultValue
        Try
            ' Both joins are outer joins, so a row is returned even when the OTA or Nomos lookup
            ' finds nothing; those description columns are then NULL.
            strSql = "select P.DimCurrentOtaID as OtaID, O.OtaDescr, LN.NomosDescr from DimParam as P left outer join ListOta as O on P.DimCurrentOtaID = O.OtaID left outer join ListNomos as LN on O.NomosID = LN.NomosID"
            cn.Open()
            Dim da As New SqlClient.SqlDataAdapter(strSql, cn)
            Dim ds As New DataSet
            da.Fill(ds)
            If Not ds.Tables Is Nothing Then
                ' Only the first row is read. Assigning a NULL column to these String fields
                ' throws, which also ends in the Catch.
                Dim_OTAID = ds.Tables(0).Rows(0)("OtaID")
                Dim_OTADescr = ds.Tables(0).Rows(0)("OtaDescr")
                Dim_OTA_NomosDescr = ds.Tables(0).Rows(0)("NomosDescr")

                ' The same DefaultValue instance is reused for all three updates; before each call
                ' only its name and value are changed.
                dvDefValue.DefValueName = "Dim_OTAID"
                dvDefValue.DefValue = Dim_OTAID
                DataProviderSql.UpdateSqlDefaultValue_ByValName(dvDefValue)

                dvDefValue.DefValueName = "Dim_OTADescr"
                dvDefValue.DefValue = Dim_OTADescr
                DataProviderSql.UpdateSqlDefaultValue_ByValName(dvDefValue)

                dvDefValue.DefValueName = "Dim_OTA_NomosDescr"
                dvDefValue.DefValue = Dim_OTA_NomosDescr
                DataProviderSql.UpdateSqlDefaultValue_ByValName(dvDefValue)

                ds.Dispose()
                da.Dispose()
                cn.Dispose()
                Return True
            End If
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Looks up a serial and version in the file at spath. Each line holds "#"-separated numbers,
    ''' and each number plus 1 becomes a character. The numbers before the first 31 build the
    ''' serial; the 31 and everything after it build the version. Returns 9318 when the file is
    ''' missing, 9918 when no line's serial equals sn, 9945 when a serial matched but its version
    ''' was lower than ver, and 2222 when a matching line's version is at least ver.
    ''' </summary>
    Public Shared Function Check_Sn(ByVal sn As String, ByVal ver As String, ByVal spath As String) As Integer
        Dim Var() As String
        Dim resfl As Integer = 0
        Dim i As Integer
        Dim SnCalc As String = ""
        Dim VerCalc As String = ""
        Dim lScr As String = ""
        Dim flg As Integer
        Dim srf As IO.StreamReader
        ' Dir returns an empty string when no file matches spath, which is used here as the
        ' existence test.
        If Dir(spath) <> "" Then
            resfl = 1
            srf = New IO.StreamReader(spath)
            Do
                lScr = srf.ReadLine()
                SnCalc = ""
                VerCalc = ""
                flg = 0
                Var = Split(lScr, "#")
                For i = 0 To UBound(Var)
                    ' An empty field ends the line, so the trailing "#" and the empty string from
                    ' the final ReadLine stop the inner loop without adding characters.
                    If Len(Var(i)) = 0 Then Exit For
                    ' The fields are strings compared and added as numbers through late binding,
                    ' so a non-numeric field throws.
                    If Var(i) <> 31 And flg = 0 Then
                        SnCalc = SnCalc & Chr(Var(i) + 1)
                    Else
                        VerCalc = VerCalc & Chr(Var(i) + 1)
                        flg = 1
                    End If
                Next
                If SnCalc = sn Then
                    ' This is a string comparison, so "10" sorts before "9".
                    If Trim(VerCalc) >= ver Then
                        resfl = 3
                        Exit Do
                    Else
                        resfl = 2
                    End If
                End If
            Loop While Not lScr Is Nothing
            srf.Close()
            ' Once the file exists, resfl starts at 1 and never falls back: a serial match with a
            ' lower version sets 2, and a full match sets 3 and stops reading.
            If resfl = 1 Then
                Return 9918
            ElseIf resfl = 2 Then
                Return 9945
            Else
                Return 2222
            End If
        Else
            Return 9318
        End If
    End Function
    ''' <summary>
    ''' Counts Gardetro_Gen rows but fetches at most 20 of them, so the result is always between 0
    ''' and 20.
    ''' </summary>
    Public Shared Function Demo_Count() As Integer
        Dim lCount As Integer
        Dim conn As SqlConnection = GetNewConnection()
        Dim da As SqlDataAdapter = New SqlDataAdapter("Select top 20 * from Gardetro_Gen", conn)
        Dim ds As DataSet = New DataSet()
        da.Fill(ds)
        If Not da Is Nothing Then
            If Not ds.Tables Is Nothing Then
                lCount = ds.Tables(0).Rows.Count
            End If
        End If
        da.Dispose()
        ds.Dispose()
        conn.Dispose()
        conn.Close()
        Return lCount
    End Function
    ''' <summary>
    ''' Loads Gardetro_ID_TOMOS into TomosTable; this must run before either ConvertTomos method is
    ''' used. An empty table leaves the first dimension without elements, so the converters then
    ''' find no match.
    ''' </summary>
    Public Shared Sub Fill_TomosTable()
        Dim conn As SqlConnection = GetNewConnection()
        Dim da As New SqlDataAdapter
        Dim ds As New DataSet
        Dim I As Integer

        Try
            da = New SqlDataAdapter("select * from Gardetro_ID_TOMOS", conn)
            da.Fill(ds)
        Catch ex As System.Exception
            Throw ex
        End Try
        ' The upper bounds are row count minus 1 and 2, so the second index runs 0..2; only 1 and
        ' 2 are filled.
        ReDim TomosTable(ds.Tables(0).Rows.Count - 1, 2)
        With ds.Tables(0)
            For I = 0 To .Rows.Count - 1
                ' A NULL in either column makes the conversion to String throw, and no handler is
                ' active at this point.
                TomosTable(I, 1) = .Rows(I)("id_tom")
                TomosTable(I, 2) = .Rows(I)("id_tomos_txt")
            Next
        End With

        ' Resources are released only after a successful load; an exception in the loop above
        ' leaves the connection open until it is collected.
        ds.Dispose()
        da.Dispose()
        conn.Close()
        conn.Dispose()
    End Sub
    ''' <summary>
    ''' Maps an id_tom value to its id_tomos_txt by scanning TomosTable and stopping at the first
    ''' match. The input is returned unchanged when nothing matches. With a row holding "1" and "Α",
    ''' "1" returns "Α".
    ''' </summary>
    Public Shared Function ConvertTomos_ToString(ByVal tom As String) As String
        Dim s As String = ""
        Dim i As Integer
        s = tom
        Try
            For i = 0 To TomosTable.GetUpperBound(0)
                If TomosTable(i, 1) = s Then
                    s = TomosTable(i, 2)
                    Exit For
                End If
            Next
        Catch ex As System.Exception
            Throw ex
        End Try
        Return s
    End Function
    ''' <summary>
    ''' Maps id_tomos_txt back to id_tom. An empty input returns "" at once. Otherwise the mapped
    ''' value, or the input when nothing matched, is returned only if IsNumeric accepts it, and "0"
    ''' is returned if not. With the row ("1", "Α"): "Α" returns "1", an unmatched "3" returns "3",
    ''' and an unmatched "Β" returns "0".
    ''' </summary>
    Public Shared Function ConvertTomos_ToInteger(ByVal tom As String) As String
        Dim s As String = ""
        Dim i As Integer
        s = tom
        If s = "" Then Return ""
        Try
            For i = 0 To TomosTable.GetUpperBound(0)
                If TomosTable(i, 2) = s Then
                    s = TomosTable(i, 1)
                    Exit For
                End If
            Next
            If IsNumeric(s) = True Then
                Return s
            Else
                Return "0"
            End If
        Catch ex As System.Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Returns the rows of the ListDD table named in Tables_Var whose ddid and otaid equal
    ''' ota_dd_id and ota_id in selroto_params. The table name is inserted as text.
    ''' </summary>
    Public Shared Function DD_IDExists() As DataSet
        Dim conn As SqlConnection = GetNewConnection()
        Dim da As SqlDataAdapter
        da = New SqlDataAdapter("SELECT t1.* FROM " & Tables_Var.ListDD & " AS t1 INNER JOIN selroto_params AS t2 ON t1.ddid=t2.ota_dd_id WHERE t1.otaid=t2.ota_id", conn)
        Dim ds As New DataSet
        da.Fill(ds)
        da.Dispose()
        conn.Close()
        conn.Dispose()
        Return ds
    End Function
    ''' <summary>
    ''' Returns the ListDD rows that belong to the OTA set in selroto_params. A non-empty dd_id
    ''' excludes that one ddid, passed as a parameter.
    ''' </summary>
    Public Shared Function Load_Custom_DD(ByVal dd_id As String) As DataSet
        Dim conn As SqlConnection = GetNewConnection()
        Dim da As SqlDataAdapter
        Dim ds As New DataSet
        If dd_id = "" Then
            ' The OTA table joins first to selroto_params to find the configured OTA, then to
            ' ListDD to list its rows.
            da = New SqlDataAdapter("SELECT t3.* FROM (" & Tables_Var.ListOta & " AS t1 INNER JOIN selroto_params AS t2 ON t1.otaid=t2.ota_id) INNER JOIN " & Tables_Var.ListDD & " AS t3 ON t1.otaid=t3.otaid", conn)
            da.Fill(ds)
            da.Dispose()
        Else
            Dim da1 As SqlDataAdapter
            da1 = New SqlDataAdapter("SELECT t3.* FROM (" & Tables_Var.ListOta & " AS t1 INNER JOIN selroto_params AS t2 ON t1.otaid=t2.ota_id) INNER JOIN " & Tables_Var.ListDD & " AS t3 ON t1.otaid=t3.otaid WHERE t3.ddid<>@ddid", conn)
            da1.SelectCommand.Parameters.AddWithValue("@ddid", dd_id)
            da1.Fill(ds)
            da1.Dispose()
        End If
        conn.Close()
        conn.Dispose()
        Return ds
    End Function

    ''' <summary>
    ''' Inspects the id_tomos_txt of the lowest id_tom in gardetro_id_tomos. The Select Case tests
    ''' "Α" first, which gives "2", then the number 1, which gives "1", then "I", which gives "3";
    ''' text matching none of them leaves "". When the query fails, the exception message is
    ''' returned instead, so callers must compare the result with the expected codes rather than
    ''' test it for emptiness.
    ''' </summary>
    Public Shared Function Check_Tomos_Type() As String
        Dim lret As String
        Dim conn As SqlConnection = GetNewConnection()
        Dim da As SqlDataAdapter
        Dim ds As New DataSet
        Dim DS_Tomos_Type As String
        lret = ""
        Try
            da = New SqlDataAdapter("select * from gardetro_id_tomos order by id_tom asc", conn)
            da.Fill(ds)
            da.Dispose()
        Catch ex As System.Exception
            lret = ex.Message
            Return lret
        End Try
        If Not ds Is Nothing Then
            ' Rows(0) needs at least one row; an empty table throws here, outside the Try.
            DS_Tomos_Type = ds.Tables(0).Rows(0)("id_tomos_txt")
            Select Case DS_Tomos_Type
                Case "Α"
                    ' Assigning an Integer to the String result stores its digits, so callers
                    ' receive "2", "1" or "3".
                    lret = 2
                    Return lret
                Case 1
                    lret = 1
                    Return lret
                Case "I"
                    lret = 3
                    Return lret
            End Select
        Else
            lret = ""
            Return lret
        End If
        conn.Close()
        conn.Dispose()
        Return lret
    End Function

    ' Επιστρέφει αν είμαστε σε παραγωγική Βάση Δεδομένων
    Public Shared Function Check_TorlafenKeys() As Boolean
        ' Reads TorlafenKeys from the first SelroTo_Params row, and any nonzero value gives True.
        ' When the read fails, the exception is written to the console and the result stays False.
        Dim lret As Boolean
        Dim conn As SqlConnection = GetNewConnection()
        Dim da As SqlDataAdapter
        Dim ds As New DataSet
        Dim isTorlaFenKeys As Integer
        da = New SqlDataAdapter("select TorlafenKeys from SelroTo_Params", conn)
        Try
            da.Fill(ds)
            If Not ds Is Nothing Then
                ' An empty SelroTo_Params table makes Rows(0) throw, which ends in the Catch with
                ' False.
                isTorlaFenKeys = ds.Tables(0).Rows(0)("TorlafenKeys")
                If Not isTorlaFenKeys = 0 Then
                    lret = True
                Else
                    lret = False
                End If
            End If
        Catch ex As System.Exception
            Console.Write(ex)
        Finally
            da.Dispose()
            ds.Dispose()
            conn.Close()
            conn.Dispose()
        End Try
        Return lret
    End Function


    ''' <summary>
    ''' Sets the connection string that GetNewConnection uses; connections already open keep the one
    ''' they were created with.
    ''' </summary>
    Public Shared Sub SetConString(ByVal s As String)
        ConString = s
    End Sub
    ''' <summary>
    ''' Creates a connection from ConString and opens it. A failure to open is only written to the
    ''' console, and the closed connection is still returned, so the error appears later when a
    ''' command runs on it. The caller owns the returned connection and must close and dispose it.
    ''' </summary>
    Public Shared Function GetNewConnection() As SqlClient.SqlConnection
        Dim conn As New SqlClient.SqlConnection(ConString)
        Try
            conn.Open()
        Catch sqlEx As System.Data.SqlClient.SqlException
            Console.WriteLine(sqlEx.Message)
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
        Return conn
    End Function
    Public Shared Function LastIdentity(ByVal cn As SqlConnection) As Long
        Dim cmd As SqlCommand
        Dim dr As SqlDataReader
        Dim rID As Long = -1
        dr = Nothing
        cmd = New SqlCommand("SELECT @@IDENTITY as NewID", cn)
        dr = cmd.ExecuteReader
        If dr.Read Then
            ' The value is read as Int32 and widened to Long, so an identity above the Int32 range
            ' throws here.
            rID = Convert.ToInt32(dr.Item("NewID"))
        End If
        dr.Close()
        Return rID
    End Function
    ''' <summary>
    ''' Gives the next free ID_ArTomos in Gardetro_Gen for a year and ID_Tomos: the current maximum
    ''' plus 1, or 1 when the pair has no rows yet. For example, a maximum of 57 gives 58.
    ''' </summary>
    Public Shared Function GetNextGardetroArTomos(ByVal iYear As Integer, ByVal iTomos As String) As Integer
        Dim cmd As SqlCommand
        Dim conn As SqlConnection
        Dim dr As SqlDataReader
        Dim nArTomos As Integer
        nArTomos = 0
        conn = GetNewConnection()
        ' The year is an Integer and is concatenated as digits; the tomos is embedded as a quoted
        ' literal with apostrophes doubled.
        cmd = New SqlCommand("SELECT MAX(ID_ArTomos) AS MaxID FROM Gardetro_Gen WHERE ID_Etos=" & iYear & " AND ID_Tomos='" & Replace(iTomos, "'", "''") & "'", conn)
        dr = cmd.ExecuteReader
        If dr.Read Then
            If Not dr.Item(0) Is DBNull.Value Then
                ' GetInt32 needs ID_ArTomos to be an int column; any other type throws.
                nArTomos = dr.GetInt32(0)
            End If
        End If
        dr.Close()
        conn.Close()
        conn.Dispose()
        Return nArTomos + 1
    End Function
    ''' <summary>
    ''' Same rule as GetNextGardetroArTomos, applied to Gardetro_Death.
    ''' </summary>
    Public Shared Function GetNextGardetroDeathArTomos(ByVal iYear As Integer, ByVal iTomos As String) As Integer
        Dim cmd As SqlCommand
        Dim conn As SqlConnection
        Dim dr As SqlDataReader
        Dim nArTomos As Integer
        nArTomos = 0
        conn = GetNewConnection()
        cmd = New SqlCommand("SELECT MAX(ID_ArTomos) AS MaxID FROM Gardetro_Death WHERE ID_Etos=" & iYear & " AND ID_Tomos='" & Replace(iTomos, "'", "''") & "'", conn)
        dr = cmd.ExecuteReader
        If dr.Read Then
            If Not dr.Item(0) Is DBNull.Value Then
                nArTomos = dr.GetInt32(0)
            End If
        End If
        dr.Close()
        conn.Close()
        conn.Dispose()
        Return nArTomos + 1
    End Function
    ''' <summary>
    ''' Same rule as GetNextGardetroArTomos, applied to Gardetro_Wed.
    ''' </summary>
    Public Shared Function GetNextGardetroWedArTomos(ByVal iYear As Integer, ByVal iTomos As String) As Integer
        Dim cmd As SqlCommand
        Dim conn As SqlConnection
        Dim dr As SqlDataReader
        Dim nArTomos As Integer
        nArTomos = 0
        conn = GetNewConnection()
        cmd = New SqlCommand("SELECT MAX(ID_ArTomos) AS MaxID FROM Gardetro_Wed WHERE ID_Etos=" & iYear & " AND ID_Tomos='" & Replace(iTomos, "'", "''") & "'", conn)
        dr = cmd.ExecuteReader
        If dr.Read Then
            If Not dr.Item(0) Is DBNull.Value Then
                nArTomos = dr.GetInt32(0)
            End If
        End If
        dr.Close()
        conn.Close()
        conn.Dispose()
        Return nArTomos + 1
    End Function
    ''' <summary>
    ''' Same rule as GetNextGardetroArTomos, applied to Gardetro_SS.
    ''' </summary>
    Public Shared Function GetNextGardetroSSArTomos(ByVal iYear As Integer, ByVal iTomos As String) As Integer
        Dim cmd As SqlCommand
        Dim conn As SqlConnection
        Dim dr As SqlDataReader
        Dim nArTomos As Integer
        nArTomos = 0
        conn = GetNewConnection()
        cmd = New SqlCommand("SELECT MAX(ID_ArTomos) AS MaxID FROM Gardetro_SS WHERE ID_Etos=" & iYear & " AND ID_Tomos='" & Replace(iTomos, "'", "''") & "'", conn)
        dr = cmd.ExecuteReader
        If dr.Read Then
            If Not dr.Item(0) Is DBNull.Value Then
                nArTomos = dr.GetInt32(0)
            End If
        End If
        dr.Close()
        conn.Close()
        conn.Dispose()
        Return nArTomos + 1
    End Function
    ''' <summary>
    ''' Returns the current tomos stored in the BookEkth_tomos default value, but only when exactly
    ''' one BookEkth_tomos and one BookEkth_etos value exist and the stored year equals iYear.
    ''' Otherwise it returns an empty string, which GetTomosForYear_BookEkth turns into "1".
    ''' </summary>
    Public Shared Function GetMaxTomos_BookEkth(ByVal iYear As Integer) As String
        Dim lResult As String
        Dim MaxTomosDV As DefaultValueCollection = ObjectDbLoader.LoadAllDefaultValueFromDb("", App_ID, "BookEkth_tomos", "", -1)
        Dim MaxEtosDV As DefaultValueCollection = ObjectDbLoader.LoadAllDefaultValueFromDb("", App_ID, "BookEkth_etos", "", -1)
        ' And evaluates both counts even when the first is already wrong; both collections are
        ' loaded anyway.
        If MaxTomosDV.Count = 1 And MaxEtosDV.Count = 1 Then
            ' DefValue is compared with an Integer, so stored text "2024" matches iYear 2024
            ' through numeric conversion, and text that is not numeric throws.
            If MaxEtosDV.Item(0).DefValue = iYear Then
                lResult = MaxTomosDV.Item(0).DefValue
            Else
                lResult = ""
            End If
        Else
            lResult = ""
        End If
        Return lResult
    End Function
    ''' <summary>
    ''' Same rule as GetMaxTomos_BookEkth, using the gardetro_tomos and gardetro_etos default
    ''' values.
    ''' </summary>
    Public Shared Function GetMaxTomos_Gen(ByVal iYear As Integer) As String
        Dim lResult As String
        Dim MaxTomosDV As DefaultValueCollection = ObjectDbLoader.LoadAllDefaultValueFromDb("", App_ID, "gardetro_tomos", "", -1)
        Dim MaxEtosDV As DefaultValueCollection = ObjectDbLoader.LoadAllDefaultValueFromDb("", App_ID, "gardetro_etos", "", -1)
        If MaxTomosDV.Count = 1 And MaxEtosDV.Count = 1 Then
            If MaxEtosDV.Item(0).DefValue = iYear Then
                lResult = MaxTomosDV.Item(0).DefValue
            Else
                lResult = ""
            End If
        Else
            lResult = ""
        End If
        Return lResult
    End Function
    ''' <summary>
    ''' Same rule as GetMaxTomos_BookEkth, using gardetro_wed_tomos and gardetro_wed_etos.
    ''' </summary>
    Public Shared Function GetMaxTomos_Wed(ByVal iYear As Integer) As String
        Dim lResult As String
        Dim MaxTomosDV As DefaultValueCollection = ObjectDbLoader.LoadAllDefaultValueFromDb("", App_ID, "gardetro_wed_tomos", "", -1)
        Dim MaxEtosDV As DefaultValueCollection = ObjectDbLoader.LoadAllDefaultValueFromDb("", App_ID, "gardetro_wed_etos", "", -1)
        If MaxTomosDV.Count = 1 And MaxEtosDV.Count = 1 Then
            If MaxEtosDV.Item(0).DefValue = iYear Then
                lResult = MaxTomosDV.Item(0).DefValue
            Else
                lResult = ""
            End If
        Else
            lResult = ""
        End If
        Return lResult
    End Function

    ''' <summary>
    ''' Same rule as GetMaxTomos_BookEkth, using gardetro_ss_tomos and gardetro_ss_etos.
    ''' </summary>
    Public Shared Function GetMaxTomos_SS(ByVal iYear As Integer) As String
        Dim lResult As String
        Dim MaxTomosDV As DefaultValueCollection = ObjectDbLoader.LoadAllDefaultValueFromDb("", App_ID, "gardetro_ss_tomos", "", -1)
        Dim MaxEtosDV As DefaultValueCollection = ObjectDbLoader.LoadAllDefaultValueFromDb("", App_ID, "gardetro_ss_etos", "", -1)
        If MaxTomosDV.Count = 1 And MaxEtosDV.Count = 1 Then
            If MaxEtosDV.Item(0).DefValue = iYear Then
                lResult = MaxTomosDV.Item(0).DefValue
            Else
                lResult = ""
            End If
        Else
            lResult = ""
        End If
        Return lResult
    End Function
    ''' <summary>
    ''' Same rule as GetMaxTomos_BookEkth, using gardetro_death_tomos and gardetro_death_etos.
    ''' </summary>
    Public Shared Function GetMaxTomos_Death(ByVal iYear As Integer) As String
        Dim lResult As String
        Dim MaxTomosDV As DefaultValueCollection = ObjectDbLoader.LoadAllDefaultValueFromDb("", App_ID, "gardetro_death_tomos", "", -1)
        Dim MaxEtosDV As DefaultValueCollection = ObjectDbLoader.LoadAllDefaultValueFromDb("", App_ID, "gardetro_death_etos", "", -1)
        If MaxTomosDV.Count = 1 And MaxEtosDV.Count = 1 Then
            If MaxEtosDV.Item(0).DefValue = iYear Then
                lResult = MaxTomosDV.Item(0).DefValue
            Else
                lResult = ""
            End If
        Else
            lResult = ""
        End If
        Return lResult
    End Function
    ''' <summary>
    ''' Returns the highest Gardetro_EkthArTomos in Gardetro_BookEkth for the year and tomos, or 0
    ''' when there are none. Unlike the GetNext methods, it does not add 1; the GetTomosForYear and
    ''' GetArTomosForYearAndTomos methods compare this value with the configured maximum.
    ''' </summary>
    Public Shared Function GetMaxArTomos_BookEkth(ByVal iYear As Integer, ByVal iTomos As String) As Integer
        Dim cmd As SqlCommand
        Dim conn As SqlConnection
        Dim dr As SqlDataReader
        Dim nArTomos As Integer
        nArTomos = 0
        conn = GetNewConnection()
        cmd = New SqlCommand("SELECT MAX(Gardetro_EkthArTomos) AS MaxID FROM Gardetro_BookEKth WHERE Gardetro_EkthEtos=" & iYear & " AND Gardetro_EkthTomos='" & iTomos.Replace("'", "''") & "'", conn)
        dr = cmd.ExecuteReader
        If dr.Read Then
            If Not dr.Item(0) Is DBNull.Value Then
                nArTomos = dr.GetInt32(0)
            End If
        End If
        dr.Close()
        conn.Close()
        conn.Dispose()
        Return nArTomos
    End Function
    ''' <summary>
    ''' Same as GetMaxArTomos_BookEkth, using ID_ArTomos in Gardetro_Gen.
    ''' </summary>
    Public Shared Function GetMaxArTomos_Gen(ByVal iYear As Integer, ByVal iTomos As String) As Integer
        Dim cmd As SqlCommand
        Dim conn As SqlConnection
        Dim dr As SqlDataReader
        Dim nArTomos As Integer
        nArTomos = 0
        conn = GetNewConnection()
        cmd = New SqlCommand("SELECT MAX(ID_ArTomos) AS MaxID FROM Gardetro_Gen WHERE ID_Etos=" & iYear & " AND ID_Tomos='" & iTomos.Replace("'", "''") & "'", conn)
        dr = cmd.ExecuteReader
        If dr.Read Then
            If Not dr.Item(0) Is DBNull.Value Then
                nArTomos = dr.GetInt32(0)
            End If
        End If
        dr.Close()
        conn.Close()
        conn.Dispose()
        Return nArTomos
    End Function
    ''' <summary>
    ''' Same as GetMaxArTomos_BookEkth, using ID_ArTomos in Gardetro_Wed.
    ''' </summary>
    Public Shared Function GetMaxArTomos_Wed(ByVal iYear As Integer, ByVal iTomos As String) As Integer
        Dim cmd As SqlCommand
        Dim conn As SqlConnection
        Dim dr As SqlDataReader
        Dim nArTomos As Integer
        nArTomos = 0
        conn = GetNewConnection()
        cmd = New SqlCommand("SELECT MAX(ID_ArTomos) AS MaxID FROM Gardetro_Wed WHERE ID_Etos=" & iYear & " AND ID_Tomos='" & iTomos.Replace("'", "''") & "'", conn)
        dr = cmd.ExecuteReader
        If dr.Read Then
            If Not dr.Item(0) Is DBNull.Value Then
                nArTomos = dr.GetInt32(0)
            End If
        End If
        dr.Close()
        conn.Close()
        conn.Dispose()
        Return nArTomos
    End Function
    ''' <summary>
    ''' Same as GetMaxArTomos_BookEkth, using ID_ArTomos in Gardetro_SS.
    ''' </summary>
    Public Shared Function GetMaxArTomos_SS(ByVal iYear As Integer, ByVal iTomos As String) As Integer
        Dim cmd As SqlCommand
        Dim conn As SqlConnection
        Dim dr As SqlDataReader
        Dim nArTomos As Integer
        nArTomos = 0
        conn = GetNewConnection()
        cmd = New SqlCommand("SELECT MAX(ID_ArTomos) AS MaxID FROM Gardetro_SS WHERE ID_Etos=" & iYear & " AND ID_Tomos='" & iTomos.Replace("'", "''") & "'", conn)
        dr = cmd.ExecuteReader
        If dr.Read Then
            If Not dr.Item(0) Is DBNull.Value Then
                nArTomos = dr.GetInt32(0)
            End If
        End If
        dr.Close()
        conn.Close()
        conn.Dispose()
        Return nArTomos
    End Function
    ''' <summary>
    ''' Same as GetMaxArTomos_BookEkth, using ID_ArTomos in Gardetro_Death.
    ''' </summary>
    Public Shared Function GetMaxArTomos_Death(ByVal iYear As Integer, ByVal iTomos As String) As Integer
        Dim cmd As SqlCommand
        Dim conn As SqlConnection
        Dim dr As SqlDataReader
        Dim nArTomos As Integer
        nArTomos = 0
        conn = GetNewConnection()
        cmd = New SqlCommand("SELECT MAX(ID_ArTomos) AS MaxID FROM Gardetro_Death WHERE ID_Etos=" & iYear & " AND ID_Tomos='" & iTomos.Replace("'", "''") & "'", conn)
        dr = cmd.ExecuteReader
        If dr.Read Then
            If Not dr.Item(0) Is DBNull.Value Then
                nArTomos = dr.GetInt32(0)
            End If
        End If
        dr.Close()
        conn.Close()
        conn.Dispose()
        Return nArTomos
    End Function

    ''' <summary>
    ''' Chooses the tomos for new entries in a year. It takes the stored current tomos, or "1" when
    ''' none is stored for that year, and replaces it with "Full" once its last number has reached
    ''' BookEkth_MAX_AR_TOMOS. With a maximum of 300, a last number of 299 keeps the tomos and 300
    ''' gives "Full". A missing or non-numeric maximum becomes 0, and then any last number of 0 or
    ''' more gives "Full".
    ''' </summary>
    Public Shared Function GetTomosForYear_BookEkth(ByVal iYear As Integer) As String
        Dim iMaxTomos As Integer       ' Μέγιστος αριθμός ΤΟΜΟΥ για το συγκεκριμένο κριτήριο
        Dim sCurrTomos As String      ' Τρέχοντας ΤΟΜΟΣ (που ΤΟΥ αντιστοιχούν τα δεδομένα)
        Dim iLastArTomos As Integer  ' Τελευταίος αριθμός ΑΡΤΟΜΟΥ
        sCurrTomos = GetMaxTomos_BookEkth(iYear) ' Παίρνει το τρέχον ΤΟΜΟ
        ' Αν ΤΟΜΟΣ = "" τότε ΤΟΜΟΣ = 1
        If sCurrTomos = "" Then
            ' Assigning 1 to the String stores "1", which is also the value passed on to
            ' GetMaxArTomos_BookEkth.
            sCurrTomos = 1
        End If
        Try
            iMaxTomos = System.Convert.ToInt32(GetDefaultValue(App_ID, "BookEkth_MAX_AR_TOMOS"))
        Catch ex As Exception
            iMaxTomos = 0
        End Try
        ' Παίρνει το Τελευταίο ΑΡΤΟΜΟΣ του ΤΟΜΟΥ
        iLastArTomos = GetMaxArTomos_BookEkth(iYear, sCurrTomos)
        ' The comparison uses the last number already taken, so reaching the maximum exactly
        ' leaves no room in the tomos.
        If iLastArTomos >= iMaxTomos Then
            sCurrTomos = "Full"
        End If
        Return sCurrTomos
    End Function
    ''' <summary>
    ''' Same rule as GetTomosForYear_BookEkth, using GetMaxTomos_Gen, GARDETRO_MAX_AR_TOMOS and
    ''' GetMaxArTomos_Gen.
    ''' </summary>
    Public Shared Function GetTomosForYear_Gen(ByVal iYear As Integer) As String
        Dim iMaxTomos As Integer       ' Μέγιστος αριθμός ΤΟΜΟΥ για το συγκεκριμένο κριτήριο
        Dim sCurrTomos As String      ' Τρέχοντας ΤΟΜΟΣ (που ΤΟΥ αντιστοιχούν τα δεδομένα)
        Dim iLastArTomos As Integer  ' Τελευταίος αριθμός ΑΡΤΟΜΟΥ
        sCurrTomos = GetMaxTomos_Gen(iYear) ' Παίρνει το τρέχον ΤΟΜΟ
        ' Αν ΤΟΜΟΣ = "" τότε ΤΟΜΟΣ = 1
        If sCurrTomos = "" Then
            sCurrTomos = 1
        End If
        Try
            iMaxTomos = System.Convert.ToInt32(GetDefaultValue(App_ID, "GARDETRO_MAX_AR_TOMOS"))
        Catch ex As Exception
            iMaxTomos = 0
        End Try
        ' Παίρνει το Τελευταίο ΑΡΤΟΜΟΣ του ΤΟΜΟΥ
        iLastArTomos = GetMaxArTomos_Gen(iYear, sCurrTomos)
        If iLastArTomos >= iMaxTomos Then
            sCurrTomos = "Full"
        End If
        Return sCurrTomos
    End Function
    ''' <summary>
    ''' Same rule as GetTomosForYear_BookEkth, using the Wed methods and gardetro_wed_max_ar_tomos.
    ''' </summary>
    Public Shared Function GetTomosForYear_Wed(ByVal iYear As Integer) As String
        Dim iMaxTomos As Integer       ' Μέγιστος αριθμός ΤΟΜΟΥ για το συγκεκριμένο κριτήριο
        Dim sCurrTomos As String      ' Τρέχοντας ΤΟΜΟΣ (που ΤΟΥ αντιστοιχούν τα δεδομένα)
        Dim iLastArTomos As Integer  ' Τελευταίος αριθμός ΑΡΤΟΜΟΥ
        sCurrTomos = GetMaxTomos_Wed(iYear) ' Παίρνει το τρέχον ΤΟΜΟ
        ' Αν ΤΟΜΟΣ = "" τότε ΤΟΜΟΣ = 1
        If sCurrTomos = "" Then
            sCurrTomos = 1
        End If
        Try
            iMaxTomos = System.Convert.ToInt32(GetDefaultValue(App_ID, "gardetro_wed_max_ar_tomos"))
        Catch ex As Exception
            iMaxTomos = 0
        End Try
        ' Παίρνει το Τελευταίο ΑΡΤΟΜΟΣ του ΤΟΜΟΥ
        iLastArTomos = GetMaxArTomos_Wed(iYear, sCurrTomos)
        If iLastArTomos >= iMaxTomos Then
            sCurrTomos = "Full"
        End If
        Return sCurrTomos
    End Function

    ''' <summary>
    ''' Same rule as GetTomosForYear_BookEkth, using the SS methods and gardetro_ss_max_ar_tomos.
    ''' </summary>
    Public Shared Function GetTomosForYear_SS(ByVal iYear As Integer) As String
        Dim iMaxTomos As Integer       ' Μέγιστος αριθμός ΤΟΜΟΥ για το συγκεκριμένο κριτήριο
        Dim sCurrTomos As String      ' Τρέχοντας ΤΟΜΟΣ (που ΤΟΥ αντιστοιχούν τα δεδομένα)
        Dim iLastArTomos As Integer  ' Τελευταίος αριθμός ΑΡΤΟΜΟΥ
        sCurrTomos = GetMaxTomos_SS(iYear) ' Παίρνει το τρέχον ΤΟΜΟ
        ' Αν ΤΟΜΟΣ = "" τότε ΤΟΜΟΣ = 1
        If sCurrTomos = "" Then
            sCurrTomos = 1
        End If
        Try
            iMaxTomos = System.Convert.ToInt32(GetDefaultValue(App_ID, "gardetro_ss_max_ar_tomos"))
        Catch ex As Exception
            iMaxTomos = 0
        End Try
        ' Παίρνει το Τελευταίο ΑΡΤΟΜΟΣ του ΤΟΜΟΥ
        iLastArTomos = GetMaxArTomos_SS(iYear, sCurrTomos)
        If iLastArTomos >= iMaxTomos Then
            sCurrTomos = "Full"
        End If
        Return sCurrTomos
    End Function
    ''' <summary>
    ''' Same rule as GetTomosForYear_BookEkth, using the Death methods and
    ''' gardetro_death_max_ar_tomos.
    ''' </summary>
    Public Shared Function GetTomosForYear_Death(ByVal iYear As Integer) As String
        Dim iMaxTomos As Integer       ' Μέγιστος αριθμός ΤΟΜΟΥ για το συγκεκριμένο κριτήριο
        Dim sCurrTomos As String      ' Τρέχοντας ΤΟΜΟΣ (που ΤΟΥ αντιστοιχούν τα δεδομένα)
        Dim iLastArTomos As Integer  ' Τελευταίος αριθμός ΑΡΤΟΜΟΥ
        sCurrTomos = GetMaxTomos_Death(iYear) ' Παίρνει το τρέχον ΤΟΜΟ
        ' Αν ΤΟΜΟΣ = "" τότε ΤΟΜΟΣ = 1
        If sCurrTomos = "" Then
            sCurrTomos = 1
        End If
        Try
            iMaxTomos = System.Convert.ToInt32(GetDefaultValue(App_ID, "gardetro_death_max_ar_tomos"))
        Catch ex As Exception
            iMaxTomos = 0
        End Try
        ' Παίρνει το Τελευταίο ΑΡΤΟΜΟΣ του ΤΟΜΟΥ
        iLastArTomos = GetMaxArTomos_Death(iYear, sCurrTomos)
        If iLastArTomos >= iMaxTomos Then
            sCurrTomos = "Full"
        End If
        Return sCurrTomos
    End Function
    ''' <summary>
    ''' Returns the next number to use in the given year and tomos, or 0 when the tomos is full.
    ''' With a maximum of 300, a last number of 120 gives 121 and 300 gives 0. A tomos with no
    ''' entries has last number 0 and gets 1. A missing or non-numeric maximum becomes 0, and then
    ''' every call returns 0.
    ''' </summary>
    Public Shared Function GetArTomosForYearAndTomos_BookEkth(ByVal iYear As Integer, ByVal iTomos As String) As Integer
        Dim iMaxTomos As Integer        ' Μέγιστος αριθμός ΤΟΜΟΥ για το συγκεκριμένο κριτήριο
        Dim iLastArTomos As Integer  ' Τελευταίος αριθμός ΑΡΤΟΜΟΥ
        Dim iRetVal As Integer         ' RetVal
        iRetVal = 0
        Try
            iMaxTomos = System.Convert.ToInt32(GetDefaultValue(App_ID, "BookEkth_MAX_AR_TOMOS"))
        Catch ex As Exception
            iMaxTomos = 0
        End Try
        ' Παίρνει το Τελευταίο ΑΡΤΟΜΟΣ του ΤΟΜΟΥ
        iLastArTomos = GetMaxArTomos_BookEkth(iYear, iTomos)
        If iLastArTomos >= iMaxTomos Then
            iRetVal = 0
        Else
            iRetVal = iLastArTomos + 1
        End If
        Return iRetVal
    End Function
    ''' <summary>
    ''' Same rule as GetArTomosForYearAndTomos_BookEkth, using GARDETRO_MAX_AR_TOMOS and
    ''' Gardetro_Gen.
    ''' </summary>
    Public Shared Function GetArTomosForYearAndTomos_Gen(ByVal iYear As Integer, ByVal iTomos As String) As Integer
        Dim iMaxTomos As Integer        ' Μέγιστος αριθμός ΤΟΜΟΥ για το συγκεκριμένο κριτήριο
        Dim iLastArTomos As Integer  ' Τελευταίος αριθμός ΑΡΤΟΜΟΥ
        Dim iRetVal As Integer         ' RetVal
        iRetVal = 0
        Try
            iMaxTomos = System.Convert.ToInt32(GetDefaultValue(App_ID, "GARDETRO_MAX_AR_TOMOS"))
        Catch ex As Exception
            iMaxTomos = 0
        End Try
        ' Παίρνει το Τελευταίο ΑΡΤΟΜΟΣ του ΤΟΜΟΥ
        iLastArTomos = GetMaxArTomos_Gen(iYear, iTomos)
        If iLastArTomos >= iMaxTomos Then
            iRetVal = 0
        Else
            iRetVal = iLastArTomos + 1
        End If
        Return iRetVal
    End Function
    ''' <summary>
    ''' Same rule as GetArTomosForYearAndTomos_BookEkth, using gardetro_wed_max_ar_tomos and
    ''' Gardetro_Wed.
    ''' </summary>
    Public Shared Function GetArTomosForYearAndTomos_Wed(ByVal iYear As Integer, ByVal iTomos As String) As Integer
        Dim iMaxTomos As Integer        ' Μέγιστος αριθμός ΤΟΜΟΥ για το συγκεκριμένο κριτήριο
        Dim iLastArTomos As Integer  ' Τελευταίος αριθμός ΑΡΤΟΜΟΥ
        Dim iRetVal As Integer         ' RetVal
        iRetVal = 0
        Try
            iMaxTomos = System.Convert.ToInt32(GetDefaultValue(App_ID, "gardetro_wed_max_ar_tomos"))
        Catch ex As Exception
            iMaxTomos = 0
        End Try
        ' Παίρνει το Τελευταίο ΑΡΤΟΜΟΣ του ΤΟΜΟΥ
        iLastArTomos = GetMaxArTomos_Wed(iYear, iTomos)
        If iLastArTomos >= iMaxTomos Then
            iRetVal = 0
        Else
            iRetVal = iLastArTomos + 1
        End If
        Return iRetVal
    End Function
    ''' <summary>
    ''' Same rule as GetArTomosForYearAndTomos_BookEkth, using gardetro_ss_max_ar_tomos and
    ''' Gardetro_SS.
    ''' </summary>
    Public Shared Function GetArTomosForYearAndTomos_SS(ByVal iYear As Integer, ByVal iTomos As String) As Integer
        Dim iMaxTomos As Integer        ' Μέγιστος αριθμός ΤΟΜΟΥ για το συγκεκριμένο κριτήριο
        Dim iLastArTomos As Integer  ' Τελευταίος αριθμός ΑΡΤΟΜΟΥ
        Dim iRetVal As Integer         ' RetVal
        iRetVal = 0
        Try
            iMaxTomos = System.Convert.ToInt32(GetDefaultValue(App_ID, "gardetro_ss_max_ar_tomos"))
        Catch ex As Exception
            iMaxTomos = 0
        End Try
        ' Παίρνει το Τελευταίο ΑΡΤΟΜΟΣ του ΤΟΜΟΥ
        iLastArTomos = GetMaxArTomos_SS(iYear, iTomos)
        If iLastArTomos >= iMaxTomos Then
            iRetVal = 0
        Else
            iRetVal = iLastArTomos + 1
        End If
        Return iRetVal
    End Function
    ''' <summary>
    ''' Same rule as GetArTomosForYearAndTomos_BookEkth, using gardetro_death_max_ar_tomos and
    ''' Gardetro_Death.
    ''' </summary>
    Public Shared Function GetArTomosForYearAndTomos_Death(ByVal iYear As Integer, ByVal iTomos As String) As Integer
        Dim iMaxTomos As Integer        ' Μέγιστος αριθμός ΤΟΜΟΥ για το συγκεκριμένο κριτήριο
        Dim iLastArTomos As Integer  ' Τελευταίος αριθμός ΑΡΤΟΜΟΥ
        Dim iRetVal As Integer         ' RetVal
        iRetVal = 0
        Try
            iMaxTomos = System.Convert.ToInt32(GetDefaultValue(App_ID, "gardetro_death_max_ar_tomos"))
        Catch ex As Exception
            iMaxTomos = 0
        End Try
        ' Παίρνει το Τελευταίο ΑΡΤΟΜΟΣ του ΤΟΜΟΥ
        iLastArTomos = GetMaxArTomos_Death(iYear, iTomos)
        If iLastArTomos >= iMaxTomos Then
            iRetVal = 0
        Else
            iRetVal = iLastArTomos + 1
        End If
        Return iRetVal
    End Function
    '------------ ΑΜΕΣΕΣ ΜΕΘΟΔΟΙ ΓΙΑ ΚΕΙΜΕΝΑ ΣΤΑ DEFAULT VALUE
    Public Shared Function SetDefaultValue(ByVal pAppID As Integer, ByVal pDefValueName As String, ByVal pDefValue As String) As Integer
        Dim lResult As Integer
        lResult = -1
        Dim c As DefaultValueCollection = ObjectDbLoader.LoadAllDefaultValueFromDb("", pAppID, pDefValueName, "", -1)
        If c.Count = 0 Then
            Dim dv As New DefaultValue
            dv.AppID = pAppID
            dv.DefValueName = pDefValueName
            dv.DefValue = pDefValue
            lResult = DataProviderSql.AddSqlDefaultValue(dv)
        Else
            Dim dva As DefaultValue = c.Item(0)
            dva.DefValue = pDefValue
            DataProviderSql.UpdateSqlDefaultValue(dva)
        End If
        Return lResult
    End Function
    ''' <summary>
    ''' Returns the first stored value for the application and name, or an empty string when there
    ''' is none. An empty string is also what the GetTomosForYear and GetArTomos methods turn into a
    ''' maximum of 0.
    ''' </summary>
    Public Shared Function GetDefaultValue(ByVal pAppID As Integer, ByVal pDefValueName As String) As String
        Dim lResult As Integer
        lResult = -1
        Dim c As DefaultValueCollection = ObjectDbLoader.LoadAllDefaultValueFromDb("", pAppID, pDefValueName, "", -1)
        If c.Count = 0 Then
            Return ""
        Else
            Return c.Item(0).DefValue
        End If
    End Function

    ''' <summary>
    ''' Clears IsDefault on every Gardetro_Lixiarxos row.
    ''' </summary>
    Public Shared Sub ClearDefaultLixiarxoi()
        Dim conn As SqlConnection
        Dim cmd As SqlCommand
        conn = GetNewConnection()
        cmd = New SqlCommand("UPDATE Gardetro_Lixiarxos SET IsDefault=0", conn)
        cmd.ExecuteNonQuery()
        cmd.Dispose()
        conn.Close()
        conn.Dispose()
    End Sub
    ''' <summary>
    ''' Clears IsDefault on every row except pExceptionLixiarxosID. That row's flag is left as it
    ''' is, not set.
    ''' </summary>
    Public Shared Sub ClearDefaultLixiarxoi(ByVal pExceptionLixiarxosID As Integer)
        Dim conn As SqlConnection
        Dim cmd As SqlCommand
        conn = GetNewConnection()
        cmd = New SqlCommand("UPDATE Gardetro_Lixiarxos SET IsDefault=0 WHERE LixiarxosID<>" & pExceptionLixiarxosID, conn)
        cmd.ExecuteNonQuery()
        cmd.Dispose()
        conn.Close()
        conn.Dispose()
    End Sub

    ''' <summary>
    ''' Fills a new DataSet from sql, allowing the command 1800 seconds (30 minutes). The statement
    ''' is sent exactly as given; Fix_OLDUserPASSWDS also sends an UPDATE through here, which fills
    ''' no table. Errors are rethrown after the connection is closed.
    ''' </summary>
    Public Shared Function GetDataSet(ByVal sql As String) As DataSet
        Dim conn As SqlClient.SqlConnection = GetNewConnection()
        Dim ds As New DataSet
        Try
            Dim da As SqlDataAdapter = New SqlDataAdapter(sql, conn)
            da.SelectCommand.CommandTimeout = 1800
            da.Fill(ds)
            da.Dispose()
        Catch ex As Exception
            Throw ex
        Finally
            If Not conn Is Nothing Then
                If Not conn.State = ConnectionState.Closed Then
                    conn.Close()
                End If
                conn.Dispose()
            End If
        End Try
        Return ds
    End Function
    ''' <summary>
    ''' Runs sql as a non-query with the same 30-minute timeout. The affected row count is not
    ''' returned.
    ''' </summary>
    Public Shared Sub SetDataSet(ByVal sql As String)
        Dim conn As SqlClient.SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        Try
            cmd.CommandText = sql
            cmd.CommandTimeout = 1800
            cmd.Connection = conn
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            If Not cmd Is Nothing Then
                cmd.Dispose()
            End If
            If Not conn Is Nothing Then
                If Not conn.State = ConnectionState.Closed Then
                    conn.Close()
                End If
                conn.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when another Gardetro_BookEkth row, one with a different Gardetro_EkthID,
    ''' already uses the same year, tomos and number. When iDD is not empty, the check is limited to
    ''' that ID_OTADD_ID. The record iID itself is not counted, so an unchanged record is not
    ''' reported against itself. Only the first returned row is compared with iID.
    ''' </summary>
    Public Shared Function CheckExistance_EditBookEkth(ByVal iID As Integer, ByVal iEtos As Integer, ByVal iTomos As String, ByVal iAr As Integer, ByVal iDD As String) As Boolean
        Dim sqlConn As SqlConnection = Globals.GetNewConnection()
        Dim sqlcmd As SqlCommand
        Dim dr As SqlDataReader
        Dim IsDup As Boolean
        If Not iDD = "" Then
            sqlcmd = New SqlCommand("SELECT Gardetro_EkthID FROM Gardetro_BookEkth WHERE Gardetro_EkthEtos=" & iEtos & " AND Gardetro_EkthTomos='" & Replace(iTomos, "'", "''") & "' AND Gardetro_EkthArTomos=" & iAr & " AND ID_OTADD_ID = @ID_OTADD_ID", sqlConn)
            sqlcmd.Parameters.AddWithValue("@ID_OTADD_ID", iDD)
        Else
            sqlcmd = New SqlCommand("SELECT Gardetro_EkthID FROM Gardetro_BookEkth WHERE Gardetro_EkthEtos=" & iEtos & " AND Gardetro_EkthTomos='" & Replace(iTomos, "'", "''") & "' AND Gardetro_EkthArTomos=" & iAr, sqlConn)
        End If
        dr = sqlcmd.ExecuteReader
        IsDup = False
        If dr.Read Then
            ' If two rows share the slot and the record itself is read first, the result is False;
            ' the row order is whatever the server returns.
            If dr.Item("Gardetro_EkthID") = iID Then
                IsDup = False
            Else
                IsDup = True
            End If
        End If
        dr.Close()
        sqlcmd.Dispose()
        sqlConn.Close()
        sqlConn.Dispose()
        Return IsDup
    End Function
    ''' <summary>
    ''' Same check as CheckExistance_EditBookEkth, applied to Gardetro_Gen and GenID.
    ''' </summary>
    Public Shared Function CheckExistance_EditGen(ByVal iID As Integer, ByVal iEtos As Integer, ByVal iTomos As String, ByVal iAr As Integer, ByVal iDD As String) As Boolean
        Dim sqlConn As SqlConnection = Globals.GetNewConnection()
        Dim sqlcmd As SqlCommand
        Dim dr As SqlDataReader
        Dim IsDup As Boolean
        If Not iDD = "" Then
            sqlcmd = New SqlCommand("SELECT GenID FROM Gardetro_Gen WHERE ID_Etos=" & iEtos & " AND ID_Tomos='" & Replace(iTomos, "'", "''") & "' AND ID_ArTomos=" & iAr & " AND ID_OTADD_ID=@ID_OTADD_ID", sqlConn)
            sqlcmd.Parameters.AddWithValue("@ID_OTADD_ID", iDD)
        Else
            sqlcmd = New SqlCommand("SELECT GenID FROM Gardetro_Gen WHERE ID_Etos=" & iEtos & " AND ID_Tomos='" & Replace(iTomos, "'", "''") & "' AND ID_ArTomos=" & iAr, sqlConn)
        End If
        dr = sqlcmd.ExecuteReader
        IsDup = False
        If dr.Read Then
            If dr.Item("GenID") = iID Then
                IsDup = False
            Else
                IsDup = True
            End If
        End If
        dr.Close()
        sqlcmd.Dispose()
        sqlConn.Close()
        sqlConn.Dispose()
        Return IsDup
    End Function
    ''' <summary>
    ''' Returns True when any Gardetro_BookEkth row uses the year, tomos and number, filtered by
    ''' ID_OTADD_ID when iDD is not empty. No record is excluded.
    ''' </summary>
    Public Shared Function CheckExistance_Ekth(ByVal iEtos As Integer, ByVal iTomos As String, ByVal iAr As Integer, ByVal iDD As String) As Boolean
        Dim sqlConn As SqlConnection = Globals.GetNewConnection()
        Dim sqlcmd As SqlCommand
        Dim dr As SqlDataReader
        Dim IsDup As Boolean
        If Not iDD = "" Then
            sqlcmd = New SqlCommand("SELECT Gardetro_EkthID FROM Gardetro_BookEkth WHERE Gardetro_EkthEtos=" & iEtos & " AND Gardetro_EkthTomos='" & Replace(iTomos, "'", "''") & "' AND Gardetro_EkthArTomos=" & iAr & " AND ID_OTADD_ID = @ID_OTADD_ID", sqlConn)
            sqlcmd.Parameters.AddWithValue("@ID_OTADD_ID", iDD)
        Else
            sqlcmd = New SqlCommand("SELECT Gardetro_EkthID FROM Gardetro_BookEkth WHERE Gardetro_EkthEtos=" & iEtos & " AND Gardetro_EkthTomos='" & Replace(iTomos, "'", "''") & "' AND Gardetro_EkthArTomos=" & iAr, sqlConn)
        End If
        dr = sqlcmd.ExecuteReader
        IsDup = False
        If dr.Read Then
            IsDup = True
        End If
        dr.Close()
        sqlcmd.Dispose()
        sqlConn.Close()
        sqlConn.Dispose()
        Return IsDup
    End Function
    ''' <summary>
    ''' Same check as CheckExistance_Ekth, applied to Gardetro_Gen.
    ''' </summary>
    Public Shared Function CheckExistance_Gen(ByVal iEtos As Integer, ByVal iTomos As String, ByVal iAr As Integer, ByVal iDD As String) As Boolean
        Dim sqlConn As SqlConnection = Globals.GetNewConnection()
        Dim sqlcmd As SqlCommand
        Dim dr As SqlDataReader
        Dim IsDup As Boolean
        If Not iDD = "" Then
            sqlcmd = New SqlCommand("SELECT GenID FROM Gardetro_Gen WHERE ID_Etos=" & iEtos & " AND ID_Tomos='" & Replace(iTomos, "'", "''") & "' AND ID_ArTomos=" & iAr & " AND ID_OTADD_ID=@ID_OTADD_ID", sqlConn)
            sqlcmd.Parameters.AddWithValue("@ID_OTADD_ID", iDD)
        Else
            sqlcmd = New SqlCommand("SELECT GenID FROM Gardetro_Gen WHERE ID_Etos=" & iEtos & " AND ID_Tomos='" & Replace(iTomos, "'", "''") & "' AND ID_ArTomos=" & iAr, sqlConn)
        End If
        dr = sqlcmd.ExecuteReader
        IsDup = False
        If dr.Read Then
            IsDup = True
        End If
        dr.Close()
        sqlcmd.Dispose()
        sqlConn.Close()
        sqlConn.Dispose()
        Return IsDup
    End Function
    ''' <summary>
    ''' Same check as CheckExistance_EditBookEkth, applied to Gardetro_Wed and WedID.
    ''' </summary>
    Public Shared Function CheckExistance_EditWed(ByVal iID As Integer, ByVal iEtos As Integer, ByVal iTomos As String, ByVal iAr As Integer, ByVal iDD As String) As Boolean
        Dim sqlConn As SqlConnection = Globals.GetNewConnection()
        Dim sqlcmd As SqlCommand
        Dim dr As SqlDataReader
        Dim IsDup As Boolean
        If Not iDD = "" Then
            sqlcmd = New SqlCommand("SELECT WedID FROM Gardetro_Wed WHERE ID_Etos=" & iEtos & " AND ID_Tomos='" & Replace(iTomos, "'", "''") & "' AND ID_ArTomos=" & iAr & " AND ID_OTADD_ID=@ID_OTADD_ID", sqlConn)
            sqlcmd.Parameters.AddWithValue("@ID_OTADD_ID", iDD)
        Else
            sqlcmd = New SqlCommand("SELECT WedID FROM Gardetro_Wed WHERE ID_Etos=" & iEtos & " AND ID_Tomos='" & Replace(iTomos, "'", "''") & "' AND ID_ArTomos=" & iAr, sqlConn)
        End If
        dr = sqlcmd.ExecuteReader
        IsDup = False
        If dr.Read Then
            If dr.Item("WedID") = iID Then
                IsDup = False
            Else
                IsDup = True
            End If
        End If
        dr.Close()
        sqlcmd.Dispose()
        sqlConn.Close()
        sqlConn.Dispose()
        Return IsDup
    End Function
    ''' <summary>
    ''' Same check as CheckExistance_EditBookEkth, applied to Gardetro_SS and SSID.
    ''' </summary>
    Public Shared Function CheckExistance_EditSS(ByVal iID As Integer, ByVal iEtos As Integer, ByVal iTomos As String, ByVal iAr As Integer, ByVal iDD As String) As Boolean
        Dim sqlConn As SqlConnection = Globals.GetNewConnection()
        Dim sqlcmd As SqlCommand
        Dim dr As SqlDataReader
        Dim IsDup As Boolean
        If Not iDD = "" Then
            sqlcmd = New SqlCommand("SELECT SSID FROM Gardetro_SS WHERE ID_Etos=" & iEtos & " AND ID_Tomos='" & Replace(iTomos, "'", "''") & "' AND ID_ArTomos=" & iAr & " AND ID_OTADD_ID=@ID_OTADD_ID", sqlConn)
            sqlcmd.Parameters.AddWithValue("@ID_OTADD_ID", iDD)
        Else
            sqlcmd = New SqlCommand("SELECT SSID FROM Gardetro_SS WHERE ID_Etos=" & iEtos & " AND ID_Tomos='" & Replace(iTomos, "'", "''") & "' AND ID_ArTomos=" & iAr, sqlConn)
        End If
        dr = sqlcmd.ExecuteReader
        IsDup = False
        If dr.Read Then
            If dr.Item("SSID") = iID Then
                IsDup = False
            Else
                IsDup = True
            End If
        End If
        dr.Close()
        sqlcmd.Dispose()
        sqlConn.Close()
        sqlConn.Dispose()
        Return IsDup
    End Function
    ''' <summary>
    ''' Same check as CheckExistance_Ekth, applied to Gardetro_Wed.
    ''' </summary>
    Public Shared Function CheckExistance_Wed(ByVal iEtos As Integer, ByVal iTomos As String, ByVal iAr As Integer, ByVal iDD As String) As Boolean
        Dim sqlConn As SqlConnection = Globals.GetNewConnection()
        Dim sqlcmd As SqlCommand
        Dim dr As SqlDataReader
        Dim IsDup As Boolean
        If Not iDD = "" Then
            sqlcmd = New SqlCommand("SELECT WedID FROM Gardetro_Wed WHERE ID_Etos=" & iEtos & " AND ID_Tomos='" & Replace(iTomos, "'", "''") & "' AND ID_ArTomos=" & iAr & " AND ID_OTADD_ID=@ID_OTADD_ID", sqlConn)
            sqlcmd.Parameters.AddWithValue("@ID_OTADD_ID", iDD)
        Else
            sqlcmd = New SqlCommand("SELECT WedID FROM Gardetro_Wed WHERE ID_Etos=" & iEtos & " AND ID_Tomos='" & Replace(iTomos, "'", "''") & "' AND ID_ArTomos=" & iAr, sqlConn)
        End If
        dr = sqlcmd.ExecuteReader
        IsDup = False
        If dr.Read Then
            IsDup = True
        End If
        dr.Close()
        sqlcmd.Dispose()
        sqlConn.Close()
        sqlConn.Dispose()
        Return IsDup
    End Function
    ''' <summary>
    ''' Same check as CheckExistance_Ekth, applied to Gardetro_SS.
    ''' </summary>
    Public Shared Function CheckExistance_SS(ByVal iEtos As Integer, ByVal iTomos As String, ByVal iAr As Integer, ByVal iDD As String) As Boolean
        Dim sqlConn As SqlConnection = Globals.GetNewConnection()
        Dim sqlcmd As SqlCommand
        Dim dr As SqlDataReader
        Dim IsDup As Boolean
        If Not iDD = "" Then
            sqlcmd = New SqlCommand("SELECT SSID FROM Gardetro_SS WHERE ID_Etos=" & iEtos & " AND ID_Tomos='" & Replace(iTomos, "'", "''") & "' AND ID_ArTomos=" & iAr & " AND ID_OTADD_ID=@ID_OTADD_ID", sqlConn)
            sqlcmd.Parameters.AddWithValue("@ID_OTADD_ID", iDD)
        Else
            sqlcmd = New SqlCommand("SELECT SSID FROM Gardetro_SS WHERE ID_Etos=" & iEtos & " AND ID_Tomos='" & Replace(iTomos, "'", "''") & "' AND ID_ArTomos=" & iAr, sqlConn)
        End If
        dr = sqlcmd.ExecuteReader
        IsDup = False
        If dr.Read Then
            IsDup = True
        End If
        dr.Close()
        sqlcmd.Dispose()
        sqlConn.Close()
        sqlConn.Dispose()
        Return IsDup
    End Function
    ''' <summary>
    ''' Same check as CheckExistance_EditBookEkth, applied to Gardetro_Death and DeathID.
    ''' </summary>
    Public Shared Function CheckExistance_EditDeath(ByVal iID As Integer, ByVal iEtos As Integer, ByVal iTomos As String, ByVal iAr As Integer, ByVal iDD As String) As Boolean
        Dim sqlConn As SqlConnection = Globals.GetNewConnection()
        Dim sqlcmd As SqlCommand
        Dim dr As SqlDataReader
        Dim IsDup As Boolean
        If Not iDD = "" Then
            sqlcmd = New SqlCommand("SELECT DeathID FROM Gardetro_Death WHERE ID_Etos=" & iEtos & " AND ID_Tomos='" & Replace(iTomos, "'", "''") & "' AND ID_ArTomos=" & iAr & " AND ID_OTADD_ID=@ID_OTADD_ID", sqlConn)
            sqlcmd.Parameters.AddWithValue("@ID_OTADD_ID", iDD)
        Else
            sqlcmd = New SqlCommand("SELECT DeathID FROM Gardetro_Death WHERE ID_Etos=" & iEtos & " AND ID_Tomos='" & Replace(iTomos, "'", "''") & "' AND ID_ArTomos=" & iAr, sqlConn)
        End If
        dr = sqlcmd.ExecuteReader
        IsDup = False
        If dr.Read Then
            If dr.Item("DeathID") = iID Then
                IsDup = False
            Else
                IsDup = True
            End If
        End If
        dr.Close()
        sqlcmd.Dispose()
        sqlConn.Close()
        sqlConn.Dispose()
        Return IsDup
    End Function
    ''' <summary>
    ''' Same check as CheckExistance_Ekth, applied to Gardetro_Death.
    ''' </summary>
    Public Shared Function CheckExistance_Death(ByVal iEtos As Integer, ByVal iTomos As String, ByVal iAr As Integer, ByVal iDD As String) As Boolean
        Dim sqlConn As SqlConnection = Globals.GetNewConnection()
        Dim sqlcmd As SqlCommand
        Dim dr As SqlDataReader
        Dim IsDup As Boolean
        If Not iDD = "" Then
            sqlcmd = New SqlCommand("SELECT DeathID FROM Gardetro_Death WHERE ID_Etos=" & iEtos & " AND ID_Tomos='" & Replace(iTomos, "'", "''") & "' AND ID_ArTomos=" & iAr & " AND ID_OTADD_ID=@ID_OTADD_ID", sqlConn)
            sqlcmd.Parameters.AddWithValue("@ID_OTADD_ID", iDD)
        Else
            sqlcmd = New SqlCommand("SELECT DeathID FROM Gardetro_Death WHERE ID_Etos=" & iEtos & " AND ID_Tomos='" & Replace(iTomos, "'", "''") & "' AND ID_ArTomos=" & iAr, sqlConn)
        End If
        dr = sqlcmd.ExecuteReader
        IsDup = False
        If dr.Read Then
            IsDup = True
        End If
        dr.Close()
        sqlcmd.Dispose()
        sqlConn.Close()
        sqlConn.Dispose()
        Return IsDup
    End Function

    ''' <summary>
    ''' Counts rows using a COMPUTE Count clause, which makes SQL Server return a second result set
    ''' holding the aggregate. Fill places that result in Tables(1), and its single cell is read.
    ''' The table and column names are inserted as SQL text.
    ''' </summary>
    Public Shared Function GetGardetroGenCount(ByVal table As String, ByVal T_ID As String) As Integer
        Dim SqlConn As SqlConnection = GetNewConnection()
        Dim Counter As Integer = 0
        Dim da As SqlDataAdapter = New SqlDataAdapter("SELECT TOP 10 * FROM " & table & " Compute Count(" & T_ID & ")", SqlConn)
        Dim ds As New DataSet
        da.Fill(ds)
        da.Dispose()
        If Not ds Is Nothing Then
            Counter = ds.Tables(1).Rows(0)(0)
        Else
            Counter = 0
        End If
        ds.Dispose()
        SqlConn.Close()
        SqlConn.Dispose()
        Return Counter
    End Function


#Region "Μέθοδοι Στατιστικής Υπηρεσίας"

    Public Shared sSQL_Export_Gen_Stats As String = "SELECT qryGenClinic.Death_Date, qryGenClinic.MA_LName, qryGenClinic.MA_FName, qryGenClinic.MA_FatherName, qryGenClinic.MA_Genos, qryGenClinic.GenID, isNull(qryGenClinic.MA_TotalChildren, 0) - (isNull(qryGenClinic.MA_Ch_Alive, 0) + isNull(qryGenClinic.MA_Ch_BornDead, 0) + isNull(qryGenClinic.MA_Ch_Dead, 0)) as NoChild_Check, " & _
        "cast(datepart(year, qryGenClinic.DilG_Date) as varchar(4)) + '-' + right('00' + cast(datepart(month, qryGenClinic.DilG_Date) as varchar(4)), 2) + '-' + right('00' + cast(datepart(day, qryGenClinic.DilG_Date) as varchar(4)), 2) " & _
        "as SUIN_ID, '75' as Code_Gardetro, qryGenClinic.ID_Etos as Gardetro_Etos, qryGenClinic.ID_Tomos as Gardetro_Tomos, qryGenClinic.ID_ArTomos as Gardetro_ArTomos, " & _
        "isNull(qryGenClinic.OTA_Name_Gen, '') + isNull(', ' + qryGenClinic.OTA_Nomarxia, '') as BIRTH_PLACE_TX, @BIRTH_PLACE_CL as BIRTH_PLACE_CL, " & _
        "case when qryGenClinic.DilG_Date is Null Then '' Else convert(varchar(40), qryGenClinic.DilG_Date, 126) End as ENTRY_DATE_DT, " & _
        "RTrim(LTrim(isNull(qryGenClinic.MA_AddrCity, '') + isNull(', ' + qryGenClinic.MA_AddrNomos, '') + isNull(', ' + qryGenClinic.MA_AddrCountry, ''))) as MOTHER_PLACE_TX, " & _
        "case when qryGenClinic.Birth_Date is null then '' else convert(varchar(40), qryGenClinic.Birth_Date, 126) End as BIRTH_DATE_DT, " & _
        "isNull(cast(qryGenClinic.Gen_Place as varchar(5)), '') as INSTITUTE_CL, isNull(cast(qryGenClinic.Child_Delivery as varchar(5)), '') as SERVICE_CL, " & _
        "isNull(qryGenClinic.BirthTypeID, '1') as BIRTH_SUM_CHILDS_NR, '' as BIRTH_ALIVE_NR, '' as BIRTH_DEAD_NR, isNull(qryGenClinic.BirthTypeID, '1') as ACCOUCH_CL, " & _
        "case when (qryGenClinic.FA_BirthDate is Null) then " & _
        "case when cast(qryGenClinic.FA_BirthYear as varchar(4)) is Null Then '' Else cast(qryGenClinic.FA_BirthYear as varchar(4)) End Else " & _
        "cast(datepart(year, qryGenClinic.FA_BirthDate) as varchar(4)) + '-' + case when len(cast(datepart(month, qryGenClinic.FA_BirthDate) as varchar(2))) = 1 Then '0' + cast(datepart(month, qryGenClinic.FA_BirthDate) as varchar(2)) Else cast(datepart(month, qryGenClinic.FA_BirthDate) as varchar(2)) End + '-' + " & _
        "case when len(cast(datepart(day, qryGenClinic.FA_BirthDate) as varchar(2))) = 1 Then '0' + cast(datepart(day, qryGenClinic.FA_BirthDate) as varchar(2)) Else cast(datepart(day, qryGenClinic.FA_BirthDate) as varchar(2)) End End as FATHER_BIRTHDATE_DT, " & _
        "isNull(qryGenClinic.Fa_EpagDescr, '') as FATHER_OCCUP_TX, isNull(sy1.DECED_NATIONALITY_CL, '') as FATHER_NATIONALITY_CL, isNull(qryGenClinic.FA_Ypik, '') as FATHER_NATIONALITY_TX, " & _
        "isNull(st1.DECED_RELIGION_CL, '') as FATHER_RELIGION_CL, isNull(qryGenClinic.FA_ThriskDescr, '') as FATHER_RELIGION_TX, " & _
        "isNull(cast(qryGenClinic.FA_Educ_Stat as varchar(5)), '') as FATHER_EDUC_CL, case when qryGenClinic.FA_BirthDate is not Null then " & _
        "cast(datediff(year, qryGenClinic.FA_BirthDate, qryGenClinic.Birth_Date) as varchar(4)) Else '' End as FATHER_AGE_NR, " & _
        "case when (qryGenClinic.MA_BirthDate is Null) then " & _
        "case when cast(qryGenClinic.MA_BirthYear as varchar(4)) is Null Then '' Else cast(qryGenClinic.MA_BirthYear as varchar(4)) End Else " & _
        "cast(datepart(year, qryGenClinic.MA_BirthDate) as varchar(4)) + '-' + case when len(cast(datepart(month, qryGenClinic.MA_BirthDate) as varchar(2))) = 1 Then '0' + cast(datepart(month, qryGenClinic.MA_BirthDate) as varchar(2)) Else cast(datepart(month, qryGenClinic.MA_BirthDate) as varchar(2)) End + '-' + " & _
        "case when len(cast(datepart(day, qryGenClinic.MA_BirthDate) as varchar(2))) = 1 Then '0' + cast(datepart(day, qryGenClinic.MA_BirthDate) as varchar(2)) Else cast(datepart(day, qryGenClinic.MA_BirthDate) as varchar(2)) End END as MOTHER_BIRTHDATE_DT, " & _
        "case when qryGenClinic.Parent_WedDate is Null then '' Else convert(varchar(40), qryGenClinic.Parent_WedDate, 126) End as MOTHER_MARRIAGEDATE_DT, " & _
        "isNull(qryGenClinic.MA_EpagDescr, '') as MOTHER_OCCUP_TX, isNull(sy2.DECED_NATIONALITY_CL, '') as MOTHER_NATIONALITY_CL, isNull(qryGenClinic.MA_Ypik, '') as MOTHER_NATIONALITY_TX, " & _
        "isNull(st2.DECED_RELIGION_CL, '') as MOTHER_RELIGION_CL, isNull(qryGenClinic.MA_ThriskDescr, '') as MOTHER_RELIGION_TX, " & _
        "isNull(cast(qryGenClinic.MA_Educ_Stat as varchar(5)), '') as MOTHER_EDUC_CL, case when qryGenClinic.MA_BirthDate is not Null then " & _
        "cast(datediff(year, qryGenClinic.MA_BirthDate, qryGenClinic.Birth_Date) as varchar(4)) Else '' End as MOTHER_AGE_NR, isNull(cast(qryGenClinic.MA_TotalChildren as varchar(5)), '') as SUM_CHILDS_NR, " & _
        "isNull(cast(qryGenClinic.MA_Ch_Alive as varchar(5)), '') as ALIVE_NR, " & _
        "isNull(cast(qryGenClinic.MA_Ch_Dead as varchar(5)), '') as DECEACED_NR, isNull(cast(qryGenClinic.MA_Ch_BornDead as varchar(5)), '') as BORNDEAD_NR, " & _
        "isNull(qryGenClinic.Birth_ChildAA, '1') as CHILD_SQ, " & _
        "case when qryGenClinic.Child_IsLegal = 0 Then '2' when qryGenClinic.Child_IsLegal = 1 Then '1' Else '' End as LEGAL_CL, " & _
        "case when qryGenClinic.Child_Sex = 'Κ' then '2' when qryGenClinic.Child_Sex = 'Α' then '1' Else '' End as SEX_CL, " & _
        "case when qryGenClinic.IsBornDead = 1 then '2' when qryGenClinic.IsBornDead = 0 then '1' Else '' End as DEAD_ALIVE_CL, " & _
        "isNull(Replace(Replace(substring(qryGenClinic.Preg_duration, 1, case charindex(',', qryGenClinic.Preg_duration) when 0 then len(qryGenClinic.Preg_duration) else charindex(',', qryGenClinic.Preg_duration) - 1 End), ',', ''), '.', ''), '') as PREGN_NR, " & _
        "isNull(Replace(Replace(qryGenClinic.Child_Weight, ',', ''), '.', '' ), '') as WEIGHT_NR, isNull(qryGenClinic.Death_reason, '') as DEATH_CAUSE_TX, " & _
        "@BATCH_NO_NR as BATCH_NO_NR, MA_Ch_BornDead as BIRTH_DEAD_NR, Comments as PARATHRHSEIS " & _
        "FROM qryGenClinic as qryGenClinic left outer join Statistics_Yphkoothta as sy1 on qryGenClinic.FA_YpikID = sy1.IthagID left outer join Statistics_Yphkoothta as sy2 on qryGenClinic.MA_YpikID = sy2.IthagID left outer join Statistics_Thriskeyma as st1 on qryGenClinic.FA_ThriskID = st1.ThriskID left outer join Statistics_Thriskeyma as st2 on qryGenClinic.MA_ThriskID = st2.ThriskID"

    Public Shared sSQL_Export_Wed_Stats As String = "SELECT cast(datepart(year, qryWedMet1.DilW_Date) as varchar(4)) + '-' + right('00' + cast(datepart(month, qryWedMet1.DilW_Date) as varchar(4)), 2) + '-' + right('00' + cast(datepart(day, qryWedMet1.DilW_Date) as varchar(4)), 2) as SUIN_ID, " & _
        "'75' as Code_Gardetro, qryWedMet1.ID_Etos as Gardetro_Etos, qryWedMet1.ID_Tomos as Gardetro_Tomos, qryWedMet1.ID_ArTomos as Gardetro_ArTomos, case when qryWedMet1.DilW_Date is Null Then '' Else convert(varchar(40), qryWedMet1.DilW_Date, 126) End as ENTRY_DATE_DT, " & _
        "case when qryWedMet1.W_Type = 'Π' Then '2' when qryWedMet1.W_Type = 'Θ' then '1' Else '' End as MARRIAGE_TYPE_CL, " & _
        "case when qryWedMet1.W_Date is Null Then '' Else convert(varchar(40), qryWedMet1.W_Date, 126) End as MARRIAGE_DATE_DT, LTrim(isNull(qryWedMet1.OTA_Name_Gen, '') + isNull(' ' + qryWedMet1.OTA_Nomarxia, '')) as MARRIAGE_PLACE_TX, @MARRIAGE_PLACE_CL as MARRIAGE_PLACE_CL, @BATCH_NO_NR as BATCH_NO_NR, " & _
        "case when qryWedMet1.M_BirthDate is Null Then '' Else convert(varchar(40), qryWedMet1.M_BirthDate, 126) End as GROOM_BIRTHDATE_DT, " & _
        "case when qryWedMet1.F_BirthDate is Null Then '' Else convert(varchar(40), qryWedMet1.F_BirthDate, 126) End as BRIDE_BIRTHDATE_DT, " & _
        "case when qryWedMet1.M_BirthDate is Null then " & _
        "case when qryWedMet1.M_BirthYear is Null Then '' Else case When qryWedMet1.W_Date is Null Then '' Else datepart(year, qryWedMet1.W_Date) - qryWedMet1.M_BirthYear End End Else " & _
        "case when qryWedMet1.W_Date is Null Then '' Else datediff(year, qryWedMet1.M_BirthDate, qryWedMet1.W_Date) End END as GROOM_AGE_NR, " & _
        "case when qryWedMet1.F_BirthDate is Null then " & _
        "case when qryWedMet1.F_BirthYear is Null Then '' Else case when qryWedMet1.W_Date is Null Then '' Else datepart(year, qryWedMet1.W_Date) - qryWedMet1.F_BirthYear End End Else " & _
        "case when qryWedMet1.W_Date is Null Then '' Else datediff(year, qryWedMet1.F_BirthDate, qryWedMet1.W_Date) End END as BRIDE_AGE_NR, " & _
        "isNull(qryWedMet1.F_YpikDescr, '') as BRIDE_NATIONALITY_TX, isNull(sy2.DECED_NATIONALITY_CL, '') as BRIDE_NATIONALITY_CL, " & _
        "isNull(qryWedMet1.M_YpikDescr, '') as GROOM_NATIONALITY_TX, isNull(sy1.DECED_NATIONALITY_CL, '') as GROOM_NATIONALITY_CL, " & _
        "isNull(qryWedMet1.F_ThriskDescr, '') as BRIDE_RELIGION_TX, " & _
        "isNull(st2.DECED_RELIGION_CL, '') as BRIDE_RELIGION_CL, " & _
        "isNull(qryWedMet1.M_ThriskDescr, '') as GROOM_RELIGION_TX, " & _
        "isNull(st1.DECED_RELIGION_CL, '') as GROOM_RELIGION_CL, " & _
        "isNull(qryWedMet1.F_EpagDescr, '') as BRIDE_OCCUP_TX, isNull(qryWedMet1.M_EpagDescr, '') as GROOM_OCCUP_TX, " & _
        "isNull(cast(qryWedMet1.F_Stat_Education as varchar(5)), '') as BRIDE_EDUC_CL, isNull(cast(qryWedMet1.M_Stat_Education as varchar(5)), '') as GROOM_EDUC_CL, " & _
        "isNull(cast(qryWedMet1.F_Stat_MarStatus as varchar(5)), '') as BRIDE_FAM_STATUS_CL, " & _
        "isNull(cast(qryWedMet1.M_Stat_MarStatus as varchar(5)), '') as GROOM_FAM_STATUS_CL, LTrim(isNull(qryWedMet1.M_AddrCity, '') + isNull(', ' + qryWedMet1.M_AddrNomos, '') + isNull(', ' + qryWedMet1.M_AddrCountry, '')) as GROOM_HOME_TX, " & _
        "LTrim(isNull(qryWedMet1.F_AddrCity, '') + isNull(', ' + qryWedMet1.F_AddrNomos, '') + isNull(', ' + qryWedMet1.F_AddrCountry, '')) as BRIDE_HOME_TX, " & _
        "isNull(cast(qryWedMet1.F_Stat_PrevWed as varchar(5)), '') as BRIDE_MARRIAGE_NR, " & _
        "isNull(cast(qryWedMet1.M_Stat_PrevWed as varchar(5)), '') as GROOM_MARRIAGE_NR, " & _
        "isNull(W_Comment, '') as PARATHRHSEIS " & _
        "FROM qryWedMet1 qryWedMet1 left outer join Statistics_Yphkoothta as sy1 on qryWedMet1.M_YpikID = sy1.IthagID left outer join Statistics_Yphkoothta as sy2 on qryWedMet1.F_YpikID = sy2.IthagID left outer join Statistics_Thriskeyma as st1 on qryWedMet1.M_ThriskID = st1.ThriskID left outer join Statistics_Thriskeyma as st2 on qryWedMet1.F_ThriskID = st2.ThriskID"

    Public Shared sSQL_Export_SS_Stats As String = "SELECT cast(datepart(year, SS.DilSS_Date) as varchar(4)) + '-' + right('00' + cast(datepart(month, SS.DilSS_Date) as varchar(4)), 2) + '-' + right('00' + cast(datepart(day, SS.DilSS_Date) as varchar(4)), 2) as SUIN_ID, '75' as Code_Gardetro, SS.ID_Etos as Gardetro_Etos, SS.ID_Tomos as Gardetro_Tomos, SS.ID_ArTomos as Gardetro_ArTomos, " & _
    "case when SS.DilSS_Date is Null Then '' Else convert(varchar(40), SS.DilSS_Date, 126) End as ENTRY_DATE_DT, " & _
    "case when SS.SS_Date is Null Then '' Else convert(varchar(40), SS.SS_Date, 126) End as PACT_OF_LIVING_TOGETHER_DATE_DT, " & _
    "@PACT_OF_LIVING_TOGETHER_PLACE_CL as PACT_OF_LIVING_TOGETHER_PLACE_CL, @BATCH_NO_NR as BATCH_NO_NR, " & _
    "case when SS.M_BirthDate is Null Then '' Else convert(varchar(40), SS.M_BirthDate, 126) End as FIRST_COVENANTER_BIRTHDATE_DT, " & _
    "case when SS.F_BirthDate is Null Then '' Else convert(varchar(40), SS.F_BirthDate, 126) End as SECOND_COVENANTER_BIRTHDATE_DT, " & _
    "case when SS.M_BirthDate is Null then '' Else datediff(year, SS.M_BirthDate, SS.SS_Date) END as AGE_FIRST_COVENANTER, " & _
    "case when SS.F_BirthDate is Null then '' Else datediff(year, SS.F_BirthDate, SS.SS_Date) END as AGE_SECOND_COVENANTER, " & _
    "isNull(SS.F_YpikDescr, '') as SECOND_COVENANTER_NATIONALITY_TX, isNull(sy2.DECED_NATIONALITY_CL, '') as SECOND_COVENANTER_NATIONALITY_CL, " & _
    "isNull(SS.M_YpikDescr, '') as FIRST_COVENANTER_NATIONALITY_TX, isNull(sy1.DECED_NATIONALITY_CL, '') as FIRST_COVENANTER_NATIONALITY_CL, " & _
    "isNull(SS.F_EpagDescr, '') as SECOND_COVENANTER_OCCUP_TX, " & _
    "isNull(SS.M_EpagDescr, '') as FIRST_COVENANTER_OCCUP_TX, " & _
    "isNull(SS_Comment, '') as PARATHRHSEIS " & _
    "from uvw_Gardetro_SS_Report as SS left outer join Statistics_Yphkoothta as sy1 on SS.M_YpikID = sy1.IthagID left outer join Statistics_Yphkoothta as sy2 on SS.F_YpikID = sy2.IthagID "

    ''' <summary>
    ''' Base SELECT for the death statistics export over qryDeathMet. DECED_FAM_STATUS_CL reads the
    ''' first letter of Dead_MarStatus: 'Ά' gives '0', 'Έ' '1', 'Χ' '2', 'Δ' '3', and anything else
    ''' ''. AGE_MONTHS_NR is the month difference only when it is at most 12 and the day difference
    ''' is at least 30; otherwise it is '0'. AGE_DAYS_NR is the day difference only when it is at
    ''' most 24; otherwise it is '0'. So a death 20 days after birth gives 0 months and 20 days, and
    ''' one 45 days after gives a month count and 0 days.
    ''' </summary>
    Public Shared sSQL_Export_Death_Stats As String = "SELECT cast(datepart(year, qryDeathMet.DilD_Date) as varchar(4)) + '-' + right('00' + cast(datepart(month, qryDeathMet.DilD_Date) as varchar(4)), 2) + '-' + right('00' + cast(datepart(day, qryDeathMet.DilD_Date) as varchar(4)), 2) as SUIN_ID, " & _
    "'75' as Code_Gardetro, qryDeathMet.ID_Etos as Gardetro_Etos, qryDeathMet.ID_Tomos as Gardetro_Tomos, qryDeathMet.ID_ArTomos as Gardetro_ArTomos, " & _
    "isNull(case when charindex('Έ', substring(qryDeathMet.Dead_MarStatus, 1, 1)) = 1 Then '1' when charindex('Ά', substring(qryDeathMet.Dead_MarStatus, 1, 1)) = 1 Then '0' when charindex('Δ', substring(qryDeathMet.Dead_MarStatus, 1, 1)) = 1 Then '3' when charindex('Χ', substring(qryDeathMet.Dead_MarStatus, 1, 1)) = 1 Then '2' End, '') as DECED_FAM_STATUS_CL, " & _
    "case when qryDeathMet.Dead_Sex = 'Α' then '1' when qryDeathMet.Dead_Sex = 'Κ' then '2' Else '' End as DECED_SEX_CL, " & _
    "isNull(qryDeathMet.Dead_Lname, '') + isNull(' ' + qryDeathMet.Dead_Fname, '') as FullName, " & _
    "isNull(qryDeathMet.DD_Name, '') as DOCTOR_NAME_TX, isNull(qryDeathMet.EpagDescr, '') as DECED_OCCUP_TX, " & _
    "isNull(st1.DECED_RELIGION_CL, '') as DECED_RELIGION_CL, isNull(qryDeathMet.ThriskDescr, '') as DECED_RELIGION_TX, " & _
    "isNull(sy1.DECED_NATIONALITY_CL, '') as DECED_NATIONALITY_CL, isNull(qryDeathMet.YpikDescr, '') as DECED_NATIONALITY_TX, " & _
    "case when qryDeathMet.Death_Date is Null Then '' Else convert(varchar(40), qryDeathMet.Death_Date, 126) End as DEATH_DATE_DT, " & _
    "case when (qryDeathMet.Dead_BirthDate is Null) then " & _
    "case when cast(qryDeathMet.Dead_BirthYear as varchar(4)) is Null Then '' Else cast(qryDeathMet.Dead_BirthYear as varchar(4)) End Else " & _
    "cast(datepart(year, qryDeathMet.Dead_BirthDate) as varchar(4)) + '-' + case when len(cast(datepart(month, qryDeathMet.Dead_BirthDate) as varchar(2))) = 1 Then '0' + cast(datepart(month, qryDeathMet.Dead_BirthDate) as varchar(2)) Else cast(datepart(month, qryDeathMet.Dead_BirthDate) as varchar(2)) End + '-' + " & _
    "case when len(cast(datepart(day, qryDeathMet.Dead_BirthDate) as varchar(2))) = 1 Then '0' + cast(datepart(day, qryDeathMet.Dead_BirthDate) as varchar(2)) Else cast(datepart(day, qryDeathMet.Dead_BirthDate) as varchar(2)) End END as DECED_BIRTHDATE_DT, " & _
    "isNull(cast((case when (qryDeathMet.Dead_BirthDate is Null) then " & _
    "case when qryDeathMet.Death_Date is Null Then '' Else datepart(year, qryDeathMet.Death_Date) - qryDeathMet.Dead_BirthYear End Else " & _
    "case when qryDeathMet.Death_Date is Null Then '' Else datediff(year, qryDeathMet.Dead_BirthDate, qryDeathMet.Death_Date) End END) as varchar(5)), '') as AGE, " & _
    "case when qryDeathMet.Dead_BirthDate is not Null then case when isNull(datediff(month, qryDeathMet.Dead_BirthDate, qryDeathMet.Death_Date), 0) > 12 then '0' else case when isNull(datediff(day, qryDeathMet.Dead_BirthDate, qryDeathMet.Death_Date), 0) >= 30 Then isNull(datediff(month, qryDeathMet.Dead_BirthDate, qryDeathMet.Death_Date), 0) Else '0' End End Else '0' End as AGE_MONTHS_NR, " & _
    "case when qryDeathMet.Dead_BirthDate is not Null then case when isNull(datediff(day, qryDeathMet.Dead_BirthDate, qryDeathMet.Death_Date), 0) > 24 then '0' else isNull(datediff(day, qryDeathMet.Dead_BirthDate, qryDeathMet.Death_Date), 0) End Else '0' End as AGE_DAYS_NR, " & _
    "LTrim(isNull(qryDeathMet.Stat_DDDescr + ' - ', '') + isNull(qryDeathMet.Stat_OTADescr, '') + isNull(' - ' + qryDeathMet.Stat_NomosDescr, '')) as DECED_PLACE_TX, " & _
    "isNull(qryDeathMet.Death_Cause, '') as DEATH_INT_CAUSE_TX, isNull(cast(qryDeathMet.Stat_Death_Place as varchar(5)), '') as DEATH_PLACE_CL, " & _
    "isNull(cast(qryDeathMet.Stat_Death_Certification as varchar(5)), '') as DEATH_CERTIF_CL, case when qryDeathMet.DilD_Date is Null Then '' Else convert(varchar(40), qryDeathMet.DilD_Date, 126) END as ENTRY_DATE_DT, " & _
    "LTrim(isNull(qryDeathMet.OTA_Name_Gen, '') + isNull(' ' + qryDeathMet.OTA_Nomarxia, '')) as ENTRY_PLACE_TX, @ENTRY_PLACE_CL as ENTRY_PLACE_CL, " & _
    "@BATCH_NO_NR as BATCH_NO_NR, isNull(qryDeathMet.Death_Comments, '') as PARATHRHSEIS, isNull(cast(qryDeathMet.Stat_Syz_Age as varchar(5)), '') as SURV_AGE_NR " & _
    "FROM qryDeathMet qryDeathMet left outer join Statistics_Yphkoothta as sy1 on qryDeathMet.Dead_YpikID = sy1.IthagID left outer join Statistics_Thriskeyma as st1 on qryDeathMet.Dead_ThriskID = st1.ThriskID "

    ''' <summary>
    ''' Base SELECT for birth entries that also record a death, over qryGenClinic. Residence,
    ''' nationality and religion follow Child_DimMiteras: 1 takes the mother's fields with sy2 and
    ''' st2, and any other value takes the father's with sy1 and st1. AGE_HOURS_NR and
    ''' AGE_MINUTES_NR are absolute differences of the hour parts and of the minute parts of
    ''' Birth_Time and Death_Time. For a birth at 10:50 and a death at 11:10, that gives |10-11| = 1
    ''' hour and |50-10| = 40 minutes.
    ''' </summary>
    Public Shared sSQL_Export_DeathGen_Stats As String = "SELECT cast(datepart(year, qryGenClinic.Death_Date) as varchar(4)) + '-' + right('00' + cast(datepart(month, qryGenClinic.Death_Date) as varchar(4)), 2) + '-' + right('00' + cast(datepart(day, qryGenClinic.Death_Date) as varchar(4)), 2) as SUIN_ID, " & _
    "'75' as Code_Gardetro, qryGenClinic.ID_Etos as Gardetro_Etos, qryGenClinic.ID_Tomos as Gardetro_Tomos, qryGenClinic.ID_ArTomos as Gardetro_ArTomos, " & _
    "isNull(qryGenClinic.OTA_Name_Gen, '') + isNull(', ' + qryGenClinic.OTA_Nomarxia, '') as ENTRY_PLACE_TX, @ENTRY_PLACE_CL as ENTRY_PLACE_CL, " & _
    "case when qryGenClinic.Death_Date is Null Then '' Else convert(varchar(40), qryGenClinic.Death_Date, 126) END as ENTRY_DATE_DT, @BATCH_NO_NR as BATCH_NO_NR, " & _
    "case when Child_DimMiteras = 1 then LTrim(isNull(MA_AddrCity, '') + isNull(', ' + MA_AddrNomos, '') + isNull(', ' + MA_AddrCountry, '')) Else LTrim(isNull(FA_AddrCity, '') + isNull(', ' + FA_AddrNomos, '') + isNull(', ' + FA_AddrCountry, '')) END as DECED_PLACE_TX, " & _
    "case when qryGenClinic.Death_Date is Null Then '' Else convert(varchar(40), qryGenClinic.Death_Date, 126) End as DEATH_DATE_DT, " & _
    "case when qryGenClinic.Birth_Date is null then '' else convert(varchar(40), qryGenClinic.Birth_Date, 126) End as DECED_BIRTHDATE_DT, " & _
    "case when qryGenClinic.Child_Sex = 'Κ' then '2' when qryGenClinic.Child_Sex = 'Α' then '1' Else '' End as DECED_SEX_CL, " & _
    "case when Child_DimMiteras = 1 then MA_Ypik else FA_Ypik End as DECED_NATIONALITY_TX, case when Child_DimMiteras = 1 then MA_ThriskDescr else FA_ThriskDescr End as DECED_RELIGION_TX, " & _
    "case when Child_DimMiteras = 1 then sy2.DECED_NATIONALITY_CL else sy1.DECED_NATIONALITY_CL End as DECED_NATIONALITY_CL, " & _
    "case when Child_DimMiteras = 1 then st2.DECED_RELIGION_CL else st1.DECED_RELIGION_CL End as DECED_RELIGION_CL, " & _
    "case when Child_IsLegal = 1 Then '1' When Child_IsLegal = 0 Then '2' End as CHILD_CL, " & _
    "isNull(case when datediff(day, qryGenClinic.Birth_Date, qryGenClinic.Death_Date) >= 30 then datediff(month, qryGenClinic.Birth_Date, qryGenClinic.Death_Date) Else 0 End, 0) as AGE_MONTHS_NR, " & _
    "isNull(datediff(day, qryGenClinic.Birth_Date, qryGenClinic.Death_Date), 0) as AGE_DAYS_NR, isNull(abs(datepart(hour, qryGenClinic.Birth_Time) - datepart(hour, qryGenClinic.Death_Time)), 0) as AGE_HOURS_NR, " & _
    "isNull(abs(datepart(minute, qryGenClinic.Birth_Time) - datepart(minute, qryGenClinic.Death_Time)), 0) as AGE_MINUTES_NR, isNull(qryGenClinic.Stat_Death_Place, '') as DEATH_PLACE_CL, isNull(qryGenClinic.Stat_Death_Certification, '') as DEATH_CERTIF_CL, " & _
    "isNull(Death_reason, '') as DEATH_INT_CAUSE_TX, isNull(Death_Doctor, '') as DOCTOR_NAME_TX, RTrim(LTrim(isNull(Child_LName, '') + isNull(' ' + Child_FName, ''))) as FULL_NAME, '' as AGE, '' as DECED_FAM_STATUS_CL " & _
    "FROM qryGenClinic qryGenClinic left outer join Statistics_Yphkoothta as sy1 on qryGenClinic.FA_YpikID = sy1.IthagID left outer join Statistics_Thriskeyma as st1 on qryGenClinic.FA_ThriskID = st1.ThriskID " & _
    "left outer join Statistics_Yphkoothta as sy2 on qryGenClinic.MA_YpikID = sy2.IthagID left outer join Statistics_Thriskeyma as st2 on qryGenClinic.MA_ThriskID = st2.ThriskID "

    '--- μέθοδος εξαγωγής στοιχείων στατιστικής υπηρεσίας από τον πίνακα Gardetro_Gen ---
    Public Shared Function Export_Gen_Stats(ByVal pFrom_DilG_Date As String, ByVal pTo_DilG_Date As String) As DataSet
        ' Builds the birth statistics export for entries whose DilG_Date falls in the optional
        ' range. It reads the statistics file path and the office code from the Statistics_DB_Path
        ' and Statistics_OTA_ID default values. It then opens that file through the Jet OLE DB
        ' provider to read batch_no_nr, fills the placeholders, and runs the query. Returns the
        ' DataSet when it has rows and Nothing when it has none. Any failure reaches the caller as
        ' an exception.
        Dim conn As SqlConnection = GetNewConnection()
        Dim ds As New DataSet
        Dim da As New SqlDataAdapter
        Dim strSQL As String = ""
        Dim selDV As DefaultValueCollection
        Dim cnXLS As OleDbConnection
        Dim cmd As OleDbCommand
        Dim iCodOTA As String = ""
        Dim iBatchNo As String = ""
        Dim DB_Path As String = ""
        Try

            ' "Where 1=1" lets each optional filter below begin with "and", whichever of them are
            ' present.
            strSQL = sSQL_Export_Gen_Stats & " Where 1=1 "
            If Not pFrom_DilG_Date = "" Then
                ' The bound is embedded as a quoted literal and converted by the server, so it
                ' must be date text SQL Server accepts.
                strSQL &= "and qryGenClinic.DilG_Date >= '" & Replace(pFrom_DilG_Date, "'", "''") & "' "
            End If
            If Not pTo_DilG_Date = "" Then
                strSQL &= "and qryGenClinic.DilG_Date <= '" & Replace(pTo_DilG_Date, "'", "''") & "' "
            End If

            ' Φόρτωση του DB_Path από τις DefaultValues. 
            selDV = ObjectDbLoader.LoadAllDefaultValueFromDb("", App_ID, "Statistics_DB_Path", "", -1)

            ' A value is used only when exactly one entry exists. No entry, or several, leaves the
            ' path empty, and opening the file below then fails with the settings message.
            If selDV.Count = 1 Then
                If selDV.Item(0).DefValue <> "" Then
                    DB_Path = selDV.Item(0).DefValue
                Else
                    DB_Path = ""
                End If
            Else
                DB_Path = ""
            End If

            ' Φόρτωση του Κωδικού Υπηρεσίας του Ληξιαρχείου στον οποίο εργάζεται ο χρήστης
            ' από τις DefaultValues.
            selDV = ObjectDbLoader.LoadAllDefaultValueFromDb("", App_ID, "Statistics_OTA_ID", "", -1)

            If selDV.Count = 1 Then
                If selDV.Item(0).DefValue <> "" Then
                    iCodOTA = selDV.Item(0).DefValue
                Else
                    iCodOTA = ""
                End If
            Else
                iCodOTA = ""
            End If

            '-----------------------------------------------------------------------------------------------------
            '------------------------------- Ανάγνωση αριθμού ΠΑΡΤΙΑΣ (BATCH NUMBER) από το XLS αρχείο ΒΑΣΗ -----------
            '-----------------------------------------------------------------------------------------------------
            cnXLS = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DB_Path)
            cmd = Nothing
            Try
                cnXLS.Open()
                ' Only the first two characters of the office code select the batch row, so code
                ' "1234" looks up prefecture_code_tx "12".
                cmd = New OleDbCommand("select batch_no_nr from prefecture_batch where prefecture_code_tx = '" & Replace(Mid(iCodOTA, 1, 2), "'", "''") & "'", cnXLS)
                iBatchNo = cmd.ExecuteScalar()
            Catch ex As System.Exception
                ' The provider's message text is what separates a missing file from other
                ' failures; each case becomes an ApplicationException whose message tells the user
                ' which settings step to check.
                If InStr(ex.Message, "Make sure that the path name is spelled correctly") > 0 Then
                    Throw New System.ApplicationException("Αδύνατη εύρεση αρχείου βάσης Στατιστικής, για την εξαγωγή των στοιχείων." & vbCrLf & "Παρακαλώ ελέγξτε την διαδρομή του αρχείου από την φόρμα 'Παράμετροι Στατιστικής Υπηρεσίας', Bήμα 01.")
                Else
                    Throw New System.ApplicationException("Παρακαλώ ελέγξτε τις ρυθμίσεις για την Στατιστική Υπηρεσία." & vbCrLf & vbCrLf & "(Μενού : Στατιστική Υπηρεσία --> Παράμετροι Στατιστικής Υπηρεσίας... --> Βήμα 02)")
                End If
            Finally
                ' The file connection is closed in every case, before the main query runs.
                If Not cnXLS Is Nothing Then
                    If Not cnXLS.State = ConnectionState.Closed Then
                        cnXLS.Close()
                    End If
                    cnXLS.Dispose()
                End If
            End Try

            '-----------------------------------------------------------------------------------------------------
            '-----------------------------------------------------------------------------------------------------

            ' Αντικατάσταση της φράσης @BIRTH_PLACE_CL με το κωδικό Υπηρεσίας και το SubKudikos "01" που συμβολίζει ΛΗΞΙΑΡΚΕΙΟ
            strSQL = strSQL.Replace("@BIRTH_PLACE_CL", "'" & Replace(iCodOTA, "'", "''") & "01'").Replace("@BATCH_NO_NR", iBatchNo)

            ' At this point the place placeholder holds the office code plus "01" as a quoted
            ' literal, so code "1234" gives '123401'. The batch number is inserted as bare text,
            ' so it must be numeric for the SELECT to parse.
            da = New SqlDataAdapter(strSQL, conn)
            da.Fill(ds)

            ' An empty result gives Nothing rather than an empty DataSet, so callers must test for
            ' Nothing.
            If ds.Tables.Count > 0 Then
                If ds.Tables(0).Rows.Count > 0 Then
                    Return ds
                Else
                    Return Nothing
                End If
            Else
                Return Nothing
            End If

        Catch ex As System.Exception
            Throw ex
        Finally
            ' Disposing a DataSet does not clear its tables, so the set returned above stays
            ' usable by the caller.
            ds.Dispose()
            da.Dispose()
            conn.Close()
            conn.Dispose()
        End Try

    End Function

    '--- μέθοδος εξαγωγής στοιχείων στατιστικής υπηρεσίας από τον πίνακα Gardetro_Wed ---
    Public Shared Function Export_Wed_Stats(ByVal pFrom_DilW_Date As String, ByVal pTo_DilW_Date As String) As DataSet
        ' Same flow as Export_Gen_Stats for marriages: it filters qryWedMet1.DilW_Date by the
        ' optional range, reads the batch number from the statistics file, and fills
        ' @MARRIAGE_PLACE_CL and @BATCH_NO_NR. Returns Nothing when no rows match.
        Dim conn As SqlConnection = GetNewConnection()
        Dim ds As New DataSet
        Dim da As New SqlDataAdapter
        Dim strSQL As String = ""
        Dim selDV As DefaultValueCollection
        Dim cnXLS As OleDbConnection
        Dim cmd As OleDbCommand
        Dim iCodOTA As String = ""
        Dim iBatchNo As String = ""
        Dim DB_Path As String = ""
        Try

            strSQL = sSQL_Export_Wed_Stats & " Where 1=1 "
            If Not pFrom_DilW_Date = "" Then
                strSQL &= "and qryWedMet1.DilW_Date >= '" & Replace(pFrom_DilW_Date, "'", "''") & "' "
            End If
            If Not pTo_DilW_Date = "" Then
                strSQL &= "and qryWedMet1.DilW_Date <= '" & Replace(pTo_DilW_Date, "'", "''") & "' "
            End If

            ' Φόρτωση του DB_Path από τις DefaultValues. 
            selDV = ObjectDbLoader.LoadAllDefaultValueFromDb("", App_ID, "Statistics_DB_Path", "", -1)

            ' As in Export_Gen_Stats, the path is used only when exactly one default value exists.
            If selDV.Count = 1 Then
                If selDV.Item(0).DefValue <> "" Then
                    DB_Path = selDV.Item(0).DefValue
                Else
                    DB_Path = ""
                End If
            Else
                DB_Path = ""
            End If

            ' Φόρτωση του Κωδικού Υπηρεσίας του Ληξιαρχείου στον οποίο εργάζεται ο χρήστης
            ' από τις DefaultValues.
            selDV = ObjectDbLoader.LoadAllDefaultValueFromDb("", App_ID, "Statistics_OTA_ID", "", -1)

            If selDV.Count = 1 Then
                If selDV.Item(0).DefValue <> "" Then
                    iCodOTA = selDV.Item(0).DefValue
                Else
                    iCodOTA = ""
                End If
            Else
                iCodOTA = ""
            End If

            '-----------------------------------------------------------------------------------------------------
            '------------------------------- Ανάγνωση αριθμού ΠΑΡΤΙΑΣ (BATCH NUMBER) από το XLS αρχείο ΒΑΣΗ -----------
            '-----------------------------------------------------------------------------------------------------
            cnXLS = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DB_Path)
            cmd = Nothing
            Try
                cnXLS.Open()
                ' The batch row is chosen by the first two characters of the office code, as in
                ' the other exports.
                cmd = New OleDbCommand("select batch_no_nr from prefecture_batch where prefecture_code_tx = '" & Replace(Mid(iCodOTA, 1, 2), "'", "''") & "'", cnXLS)
                iBatchNo = cmd.ExecuteScalar()
            Catch ex As System.Exception
                If InStr(ex.Message, "Make sure that the path name is spelled correctly") > 0 Then
                    Throw New System.ApplicationException("Αδύνατη εύρεση αρχείου βάσης Στατιστικής, για την εξαγωγή των στοιχείων." & vbCrLf & "Παρακαλώ ελέγξτε την διαδρομή του αρχείου από την φόρμα 'Παράμετροι Στατιστικής Υπηρεσίας', Bήμα 01.")
                Else
                    Throw New System.ApplicationException("Παρακαλώ ελέγξτε τις ρυθμίσεις για την Στατιστική Υπηρεσία." & vbCrLf & vbCrLf & "(Μενού : Στατιστική Υπηρεσία --> Παράμετροι Στατιστικής Υπηρεσίας... --> Βήμα 02)")
                End If
            Finally
                If Not cnXLS Is Nothing Then
                    If Not cnXLS.State = ConnectionState.Closed Then
                        cnXLS.Close()
                    End If
                    cnXLS.Dispose()
                End If
            End Try

            '-----------------------------------------------------------------------------------------------------
            '-----------------------------------------------------------------------------------------------------

            ' Αντικατάσταση της φράσης @MARRIAGE_PLACE_CL με το κωδικό Υπηρεσίας και το SubKudikos "01" που συμβολίζει ΛΗΞΙΑΡΚΕΙΟ
            strSQL = strSQL.Replace("@MARRIAGE_PLACE_CL", "'" & Replace(iCodOTA, "'", "''") & "01'").Replace("@BATCH_NO_NR", iBatchNo)

            ' Both placeholders have been replaced as text, so the statement reaches the server
            ' without parameters.
            da = New SqlDataAdapter(strSQL, conn)
            da.Fill(ds)

            If ds.Tables.Count > 0 Then
                If ds.Tables(0).Rows.Count > 0 Then
                    Return ds
                Else
                    Return Nothing
                End If
            Else
                Return Nothing
            End If

        Catch ex As System.Exception
            Throw ex
        Finally
            ' As in Export_Gen_Stats, disposal in the Finally block leaves the returned DataSet's
            ' rows readable.
            ds.Dispose()
            da.Dispose()
            conn.Close()
            conn.Dispose()
        End Try

    End Function

    '--- μέθοδος εξαγωγής στοιχείων στατιστικής υπηρεσίας από τον πίνακα Gardetro_SS ---
    Public Shared Function Export_SS_Stats(ByVal pFrom_DilSS_Date As String, ByVal pTo_DilSS_Date As String) As DataSet
        ' Same flow as Export_Gen_Stats for uvw_Gardetro_SS_Report: it filters DilSS_Date by the
        ' optional range, reads the batch number, and fills @PACT_OF_LIVING_TOGETHER_PLACE_CL and
        ' @BATCH_NO_NR. Returns Nothing when no rows match.
        Dim conn As SqlConnection = GetNewConnection()
        Dim ds As New DataSet
        Dim da As New SqlDataAdapter
        Dim strSQL As String = ""
        Dim selDV As DefaultValueCollection
        Dim cnXLS As OleDbConnection
        Dim cmd As OleDbCommand
        Dim iCodOTA As String = ""
        Dim iBatchNo As String = ""
        Dim DB_Path As String = ""
        Try

            strSQL = sSQL_Export_SS_Stats & " Where 1=1 "
            If Not pFrom_DilSS_Date = "" Then
                strSQL &= "and SS.DilSS_Date >= '" & Replace(pFrom_DilSS_Date, "'", "''") & "' "
            End If
            If Not pTo_DilSS_Date = "" Then
                strSQL &= "and SS.DilSS_Date <= '" & Replace(pTo_DilSS_Date, "'", "''") & "' "
            End If

            ' Φόρτωση του DB_Path από τις DefaultValues. 
            selDV = ObjectDbLoader.LoadAllDefaultValueFromDb("", App_ID, "Statistics_DB_Path", "", -1)

            ' An empty or duplicated Statistics_DB_Path setting leaves the path empty, so the open
            ' below fails.
            If selDV.Count = 1 Then
                If selDV.Item(0).DefValue <> "" Then
                    DB_Path = selDV.Item(0).DefValue
                Else
                    DB_Path = ""
                End If
            Else
                DB_Path = ""
            End If

            ' Φόρτωση του Κωδικού Υπηρεσίας του Ληξιαρχείου στον οποίο εργάζεται ο χρήστης
            ' από τις DefaultValues.
            selDV = ObjectDbLoader.LoadAllDefaultValueFromDb("", App_ID, "Statistics_OTA_ID", "", -1)

            If selDV.Count = 1 Then
                If selDV.Item(0).DefValue <> "" Then
                    iCodOTA = selDV.Item(0).DefValue
                Else
                    iCodOTA = ""
                End If
            Else
                iCodOTA = ""
            End If

            '-----------------------------------------------------------------------------------------------------
            '------------------------------- Ανάγνωση αριθμού ΠΑΡΤΙΑΣ (BATCH NUMBER) από το XLS αρχείο ΒΑΣΗ -----------
            '-----------------------------------------------------------------------------------------------------
            cnXLS = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DB_Path)
            cmd = Nothing
            Try
                cnXLS.Open()
                cmd = New OleDbCommand("select batch_no_nr from prefecture_batch where prefecture_code_tx = '" & Replace(Mid(iCodOTA, 1, 2), "'", "''") & "'", cnXLS)
                iBatchNo = cmd.ExecuteScalar()
            Catch ex As System.Exception
                ' The same two messages are used as in the other exports, chosen by the provider's
                ' error text.
                If InStr(ex.Message, "Make sure that the path name is spelled correctly") > 0 Then
                    Throw New System.ApplicationException("Αδύνατη εύρεση αρχείου βάσης Στατιστικής, για την εξαγωγή των στοιχείων." & vbCrLf & "Παρακαλώ ελέγξτε την διαδρομή του αρχείου από την φόρμα 'Παράμετροι Στατιστικής Υπηρεσίας', Bήμα 01.")
                Else
                    Throw New System.ApplicationException("Παρακαλώ ελέγξτε τις ρυθμίσεις για την Στατιστική Υπηρεσία." & vbCrLf & vbCrLf & "(Μενού : Στατιστική Υπηρεσία --> Παράμετροι Στατιστικής Υπηρεσίας... --> Βήμα 02)")
                End If
            Finally
                If Not cnXLS Is Nothing Then
                    If Not cnXLS.State = ConnectionState.Closed Then
                        cnXLS.Close()
                    End If
                    cnXLS.Dispose()
                End If
            End Try

            '-----------------------------------------------------------------------------------------------------
            '-----------------------------------------------------------------------------------------------------

            ' Αντικατάσταση της φράσης @PACT_OF_LIVING_TOGETHER_PLACE_CL με το κωδικό Υπηρεσίας και το SubKudikos "01" που συμβολίζει ΛΗΞΙΑΡΚΕΙΟ
            strSQL = strSQL.Replace("@PACT_OF_LIVING_TOGETHER_PLACE_CL", "'" & Replace(iCodOTA, "'", "''") & "01'").Replace("@BATCH_NO_NR", iBatchNo)

            ' The place code is the office code plus "01", and the batch number is inserted as
            ' bare text.
            da = New SqlDataAdapter(strSQL, conn)
            da.Fill(ds)

            If ds.Tables.Count > 0 Then
                If ds.Tables(0).Rows.Count > 0 Then
                    Return ds
                Else
                    Return Nothing
                End If
            Else
                Return Nothing
            End If

        Catch ex As System.Exception
            Throw ex
        Finally
            ds.Dispose()
            da.Dispose()
            conn.Close()
            conn.Dispose()
        End Try

    End Function

    '--- μέθοδος εξαγωγής στοιχείων στατιστικής υπηρεσίας από τον πίνακα Gardetro_Death ---
    Public Shared Function Export_Death_Stats(ByVal pFrom_DilD_Date As String, ByVal pTo_DilD_Date As String) As DataSet
        ' Same flow as Export_Gen_Stats for deaths over qryDeathMet: it filters DilD_Date by the
        ' optional range, reads the batch number, and fills @ENTRY_PLACE_CL and @BATCH_NO_NR.
        ' Returns Nothing when no rows match.
        Dim conn As SqlConnection = GetNewConnection()
        Dim ds As New DataSet
        Dim da As New SqlDataAdapter
        Dim strSQL As String = ""
        Dim selDV As DefaultValueCollection
        Dim cnXLS As OleDbConnection
        Dim cmd As OleDbCommand
        Dim iCodOTA As String = ""
        Dim iBatchNo As String = ""
        Dim DB_Path As String = ""
        Try

            strSQL = sSQL_Export_Death_Stats & " Where 1=1 "
            If Not pFrom_DilD_Date = "" Then
                strSQL &= "and qryDeathMet.DilD_Date >= '" & Replace(pFrom_DilD_Date, "'", "''") & "' "
            End If
            If Not pTo_DilD_Date = "" Then
                strSQL &= "and qryDeathMet.DilD_Date <= '" & Replace(pTo_DilD_Date, "'", "''") & "' "
            End If

            ' Φόρτωση του DB_Path από τις DefaultValues. 
            selDV = ObjectDbLoader.LoadAllDefaultValueFromDb("", App_ID, "Statistics_DB_Path", "", -1)

            ' As in the other exports, exactly one Statistics_DB_Path entry is required for the
            ' path to be used.
            If selDV.Count = 1 Then
                If selDV.Item(0).DefValue <> "" Then
                    DB_Path = selDV.Item(0).DefValue
                Else
                    DB_Path = ""
                End If
            Else
                DB_Path = ""
            End If

            ' Φόρτωση του Κωδικού Υπηρεσίας του Ληξιαρχείου στον οποίο εργάζεται ο χρήστης
            ' από τις DefaultValues.
            selDV = ObjectDbLoader.LoadAllDefaultValueFromDb("", App_ID, "Statistics_OTA_ID", "", -1)

            If selDV.Count = 1 Then
                If selDV.Item(0).DefValue <> "" Then
                    iCodOTA = selDV.Item(0).DefValue
                Else
                    iCodOTA = ""
                End If
            Else
                iCodOTA = ""
            End If

            '-----------------------------------------------------------------------------------------------------
            '------------------------------- Ανάγνωση αριθμού ΠΑΡΤΙΑΣ (BATCH NUMBER) από το XLS αρχείο ΒΑΣΗ -----------
            '-----------------------------------------------------------------------------------------------------
            cnXLS = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DB_Path)
            cmd = Nothing
            Try
                cnXLS.Open()
                cmd = New OleDbCommand("select batch_no_nr from prefecture_batch where prefecture_code_tx = '" & Replace(Mid(iCodOTA, 1, 2), "'", "''") & "'", cnXLS)
                iBatchNo = cmd.ExecuteScalar()
            Catch ex As System.Exception
                ' The provider's message text decides which of the two guidance messages is
                ' thrown.
                If InStr(ex.Message, "Make sure that the path name is spelled correctly") > 0 Then
                    Throw New System.ApplicationException("Αδύνατη εύρεση αρχείου βάσης Στατιστικής, για την εξαγωγή των στοιχείων." & vbCrLf & "Παρακαλώ ελέγξτε την διαδρομή του αρχείου από την φόρμα 'Παράμετροι Στατιστικής Υπηρεσίας', Bήμα 01.")
                Else
                    Throw New System.ApplicationException("Παρακαλώ ελέγξτε τις ρυθμίσεις για την Στατιστική Υπηρεσία." & vbCrLf & vbCrLf & "(Μενού : Στατιστική Υπηρεσία --> Παράμετροι Στατιστικής Υπηρεσίας... --> Βήμα 02)")
                End If
            Finally
                If Not cnXLS Is Nothing Then
                    If Not cnXLS.State = ConnectionState.Closed Then
                        cnXLS.Close()
                    End If
                    cnXLS.Dispose()
                End If
            End Try

            '-----------------------------------------------------------------------------------------------------
            '-----------------------------------------------------------------------------------------------------

            ' Αντικατάσταση της φράσης @ENTRY_PLACE_CL με το κωδικό Υπηρεσίας και το SubKudikos "01" που συμβολίζει ΛΗΞΙΑΡΚΕΙΟ
            strSQL = strSQL.Replace("@ENTRY_PLACE_CL", "'" & Replace(iCodOTA, "'", "''") & "01'").Replace("@BATCH_NO_NR", iBatchNo)

            ' @ENTRY_PLACE_CL now holds the office code plus "01", and @BATCH_NO_NR holds the bare
            ' batch number.
            da = New SqlDataAdapter(strSQL, conn)
            da.Fill(ds)

            If ds.Tables.Count > 0 Then
                If ds.Tables(0).Rows.Count > 0 Then
                    Return ds
                Else
                    Return Nothing
                End If
            Else
                Return Nothing
            End If

        Catch ex As System.Exception
            Throw ex
        Finally
            ds.Dispose()
            da.Dispose()
            conn.Close()
            conn.Dispose()
        End Try

    End Function

    '--- μέθοδος εξαγωγής στοιχείων στατιστικής υπηρεσίας από τον πίνακα Gardetro_Gen για τους νεκρούς ---
    Public Shared Function Export_DeathGen_Stats(ByVal pFrom_DilG_Date As String, ByVal pTo_DilG_Date As String) As DataSet
        ' Exports birth entries that also record a death, using sSQL_Export_DeathGen_Stats. The
        ' optional range still filters on DilG_Date, the registration date of the birth, not on
        ' the death date. The batch lookup and placeholder replacement are the same as in
        ' Export_Death_Stats.
        Dim conn As SqlConnection = GetNewConnection()
        Dim ds As New DataSet
        Dim da As New SqlDataAdapter
        Dim strSQL As String = ""
        Dim selDV As DefaultValueCollection
        Dim cnXLS As OleDbConnection
        Dim cmd As OleDbCommand
        Dim iCodOTA As String = ""
        Dim iBatchNo As String = ""
        Dim DB_Path As String = ""
        Try

            ' Only rows with a death date are taken, and the death's yyyymmdd plus hh:mi:ss text
            ' must sort after the birth's. Both parts are fixed width, so text order is time
            ' order, and a death recorded at or before the birth moment is left out.
            strSQL = sSQL_Export_DeathGen_Stats & " Where qryGenClinic.Death_Date is Not Null and (cast((convert(nvarchar(30), Death_Date, 112) + convert(nvarchar(30), Death_Time, 8)) as varchar(100)) > cast((convert(nvarchar(8), Birth_Date, 112) + convert(nvarchar(8), Birth_Time, 8)) as varchar(100))) "
            If Not pFrom_DilG_Date = "" Then
                strSQL &= "and qryGenClinic.DilG_Date >= '" & Replace(pFrom_DilG_Date, "'", "''") & "' "
            End If
            If Not pTo_DilG_Date = "" Then
                strSQL &= "and qryGenClinic.DilG_Date <= '" & Replace(pTo_DilG_Date, "'", "''") & "' "
            End If

            ' Φόρτωση του DB_Path από τις DefaultValues. 
            selDV = ObjectDbLoader.LoadAllDefaultValueFromDb("", App_ID, "Statistics_DB_Path", "", -1)

            ' As in the other exports, the path is used only when exactly one Statistics_DB_Path
            ' entry exists.
            If selDV.Count = 1 Then
                If selDV.Item(0).DefValue <> "" Then
                    DB_Path = selDV.Item(0).DefValue
                Else
                    DB_Path = ""
                End If
            Else
                DB_Path = ""
            End If

            ' Φόρτωση του Κωδικού Υπηρεσίας του Ληξιαρχείου στον οποίο εργάζεται ο χρήστης
            ' από τις DefaultValues.
            selDV = ObjectDbLoader.LoadAllDefaultValueFromDb("", App_ID, "Statistics_OTA_ID", "", -1)

            If selDV.Count = 1 Then
                If selDV.Item(0).DefValue <> "" Then
                    iCodOTA = selDV.Item(0).DefValue
                Else
                    iCodOTA = ""
                End If
            Else
                iCodOTA = ""
            End If

            '-----------------------------------------------------------------------------------------------------
            '------------------------------- Ανάγνωση αριθμού ΠΑΡΤΙΑΣ (BATCH NUMBER) από το XLS αρχείο ΒΑΣΗ -----------
            '-----------------------------------------------------------------------------------------------------
            cnXLS = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DB_Path)
            cmd = Nothing
            Try
                cnXLS.Open()
                cmd = New OleDbCommand("select batch_no_nr from prefecture_batch where prefecture_code_tx = '" & Replace(Mid(iCodOTA, 1, 2), "'", "''") & "'", cnXLS)
                iBatchNo = cmd.ExecuteScalar()
            Catch ex As System.Exception
                If InStr(ex.Message, "Make sure that the path name is spelled correctly") > 0 Then
                    Throw New System.ApplicationException("Αδύνατη εύρεση αρχείου βάσης Στατιστικής, για την εξαγωγή των στοιχείων." & vbCrLf & "Παρακαλώ ελέγξτε την διαδρομή του αρχείου από την φόρμα 'Παράμετροι Στατιστικής Υπηρεσίας', Bήμα 01.")
                Else
                    Throw New System.ApplicationException("Παρακαλώ ελέγξτε τις ρυθμίσεις για την Στατιστική Υπηρεσία." & vbCrLf & vbCrLf & "(Μενού : Στατιστική Υπηρεσία --> Παράμετροι Στατιστικής Υπηρεσίας... --> Βήμα 02)")
                End If
            Finally
                If Not cnXLS Is Nothing Then
                    If Not cnXLS.State = ConnectionState.Closed Then
                        cnXLS.Close()
                    End If
                    cnXLS.Dispose()
                End If
            End Try

            '-----------------------------------------------------------------------------------------------------
            '-----------------------------------------------------------------------------------------------------

            ' Αντικατάσταση της φράσης @ENTRY_PLACE_CL με το κωδικό Υπηρεσίας και το SubKudikos "01" που συμβολίζει ΛΗΞΙΑΡΚΕΙΟ
            strSQL = strSQL.Replace("@ENTRY_PLACE_CL", "'" & Replace(iCodOTA, "'", "''") & "01'").Replace("@BATCH_NO_NR", iBatchNo)

            ' The placeholders filled here are @ENTRY_PLACE_CL and @BATCH_NO_NR, the two that
            ' sSQL_Export_DeathGen_Stats contains.
            da = New SqlDataAdapter(strSQL, conn)
            da.Fill(ds)

            If ds.Tables.Count > 0 Then
                If ds.Tables(0).Rows.Count > 0 Then
                    Return ds
                Else
                    Return Nothing
                End If
            Else
                Return Nothing
            End If

        Catch ex As System.Exception
            Throw ex
        Finally
            ds.Dispose()
            da.Dispose()
            conn.Close()
            conn.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Deletes each file path held in the first column of Files_To_Delete. The rows stay in the
    ''' table, so a later call tries the same paths again. File.Delete does not fail for a file that
    ''' is already gone, but a locked file or an invalid path throws and stops the loop at that row.
    ''' </summary>
    Public Shared Sub Clear_Resources()
        Dim lCnt As Integer
        For lCnt = 0 To Files_To_Delete.Rows.Count - 1
            System.IO.File.Delete(Files_To_Delete.Rows(lCnt).Item(0))
        Next
    End Sub
#End Region

End Class
