' Loads rows from SQL Server into Gardetro_BookEkth and Gardetro_Doctors objects, either a whole
' list or a single doctor by id. Each method opens its own connection from
' Globals.GetNewConnection, builds a SELECT from the type's shared select text, reads rows one by
' one, copies columns onto a new object per row and closes everything in a Finally block. The
' filtered overloads assemble a WHERE clause from the arguments that are not empty and attach only
' the matching parameters, so clause and parameter list must stay in step. An iCount of -1 means
' no row limit; any other value becomes a TOP clause.
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports SelroTo.Objects

Partial Public Class ObjectDbLoader

    ''' <summary>
    ''' Returns every book entry, or at most iCount of them, in whatever order the select text
    ''' yields, since no ORDER BY is added here.
    ''' </summary>
    Public Shared Function LoadAllGardetro_BookEkthFromDb(ByVal iCount As Integer) As Gardetro_BookEkthCollection

        ' ExecuteReader needs an open connection, so this method relies on GetNewConnection
        ' handing back one that is already open; it is closed and disposed in the Finally block.
        Dim mDbConn As SqlClient.SqlConnection = Globals.GetNewConnection()
        Dim mDbCommand As SqlClient.SqlCommand
        Dim mDbDataReader As SqlClient.SqlDataReader
        Dim col As New Gardetro_BookEkthCollection
        Dim object_ As Gardetro_BookEkth
        ' Stays empty when iCount is -1, so the query has no row limit.
        Dim [sTop] As String = ""

        If iCount <> -1 Then
            ' iCount is an Integer, so only digits and a minus sign can enter the SQL here. For
            ' example, iCount = 50 gives "SELECT  TOP 50   ..."; iCount = 0 gives TOP 0 and an
            ' empty collection.
            [sTop] = " TOP " & iCount & " "
        End If

        ' Select_Statement must supply the column list and FROM part that follow SELECT. Every
        ' column read below must appear in it, or the reader's indexer throws for that name.
        mDbCommand = New SqlClient.SqlCommand("SELECT " & [sTop] & " " & Gardetro_BookEkth.Select_Statement, mDbConn)
        Try
        ' The reader is assigned inside Try. If ExecuteReader throws, the variable is still
        ' Nothing, and the Finally block checks for that before closing it.
        mDbDataReader = mDbCommand.ExecuteReader()


        ' Each row gets a fresh object, so no values leak from one row into the next.
        While mDbDataReader.Read()
            object_ = New Gardetro_BookEkth
            ' The id is converted without a DBNull check, so a NULL in this column throws here and
            ' aborts the whole load.
            object_.Gardetro_EkthID = Convert.ToInt32(mDbDataReader("Gardetro_EkthID"))
            ' In Visual Basic, concatenating DBNull with "" gives "", so NULL text columns become
            ' empty strings rather than throwing.
            object_.EkthCat_Descr = "" & mDbDataReader("EkthCat_Descr")
            object_.EkthCat_Template = "" & mDbDataReader("EkthCat_Template")
            object_.JobDescr = "" & mDbDataReader("JobDescr")
            ' Convert.ToInt32 throws on DBNull, so each nullable number or date column is tested
            ' first and set to Nothing when NULL.
            If DBNull.Value Is mDbDataReader("Gardetro_EkthEtos") Then
                object_.Gardetro_EkthEtos = Nothing
            Else
                object_.Gardetro_EkthEtos = Convert.ToInt32(mDbDataReader("Gardetro_EkthEtos"))
            End If

            object_.Gardetro_EkthTomos = "" & mDbDataReader("Gardetro_EkthTomos")
            If DBNull.Value Is mDbDataReader("Gardetro_EkthArTomos") Then
                object_.Gardetro_EkthArTomos = Nothing
            Else
                object_.Gardetro_EkthArTomos = Convert.ToInt32(mDbDataReader("Gardetro_EkthArTomos"))
            End If

            If DBNull.Value Is mDbDataReader("ID_OTADD_ID") Then
                object_.ID_OTADD_ID = Nothing
            Else
                object_.ID_OTADD_ID = Convert.ToInt32(mDbDataReader("ID_OTADD_ID"))
            End If

            If DBNull.Value Is mDbDataReader("Gardetro_EkthDate") Then
                object_.Gardetro_EkthDate = Nothing
            Else
                object_.Gardetro_EkthDate = Convert.ToDateTime(mDbDataReader("Gardetro_EkthDate"))
            End If

            object_.Gardetro_EkthDescr = "" & mDbDataReader("Gardetro_EkthDescr")
            If DBNull.Value Is mDbDataReader("Gardetro_EkthDilDate") Then
                object_.Gardetro_EkthDilDate = Nothing
            Else
                object_.Gardetro_EkthDilDate = Convert.ToDateTime(mDbDataReader("Gardetro_EkthDilDate"))
            End If

            If DBNull.Value Is mDbDataReader("Gardetro_EkthDilEtos") Then
                object_.Gardetro_EkthDilEtos = Nothing
            Else
                object_.Gardetro_EkthDilEtos = Convert.ToInt32(mDbDataReader("Gardetro_EkthDilEtos"))
            End If

            object_.Gardetro_EkthDilNumber = "" & mDbDataReader("Gardetro_EkthDilNumber")
            object_.Gardetro_EkthDilousAddress = "" & mDbDataReader("Gardetro_EkthDilousAddress")
            object_.Gardetro_EkthDilousADT = "" & mDbDataReader("Gardetro_EkthDilousADT")
            If DBNull.Value Is mDbDataReader("Gardetro_EkthDilousAge") Then
                object_.Gardetro_EkthDilousAge = Nothing
            Else
                object_.Gardetro_EkthDilousAge = Convert.ToInt32(mDbDataReader("Gardetro_EkthDilousAge"))
            End If

            object_.Gardetro_EkthDilousArxiADT = "" & mDbDataReader("Gardetro_EkthDilousArxiADT")
            ' The column name read here differs from the property name. DDDescr fills
            ' Gardetro_EkthDilousDD_Descr, so the select text must expose that alias.
            object_.Gardetro_EkthDilousDD_Descr = "" & mDbDataReader("DDDescr")
            object_.OTA_DDDescr = "" & mDbDataReader("OTA_DDDescr")
            If DBNull.Value Is mDbDataReader("Gardetro_EkthDilousDDID") Then
                object_.Gardetro_EkthDilousDDID = Nothing
            Else
                object_.Gardetro_EkthDilousDDID = Convert.ToInt32(mDbDataReader("Gardetro_EkthDilousDDID"))
            End If

            object_.Gardetro_EkthDilousEpon = "" & mDbDataReader("Gardetro_EkthDilousEpon")
            object_.Gardetro_EkthDilousFylo = "" & mDbDataReader("Gardetro_EkthDilousFylo")
            If DBNull.Value Is mDbDataReader("Gardetro_EkthDilousJobID") Then
                object_.Gardetro_EkthDilousJobID = Nothing
            Else
                object_.Gardetro_EkthDilousJobID = Convert.ToInt32(mDbDataReader("Gardetro_EkthDilousJobID"))
            End If

            object_.Gardetro_EkthDilousOnoma = "" & mDbDataReader("Gardetro_EkthDilousOnoma")
            ' OTADescr likewise feeds Gardetro_EkthDilousOTA_Descr, so renaming the alias in the
            ' select text breaks this line.
            object_.Gardetro_EkthDilousOTA_Descr = "" & mDbDataReader("OTADescr")
            object_.Gardetro_EkthDilousOta_Pre = "" & mDbDataReader("Gardetro_EkthDilousOta_Pre")
            If DBNull.Value Is mDbDataReader("Gardetro_EkthDilousOTAID") Then
                object_.Gardetro_EkthDilousOTAID = Nothing
            Else
                object_.Gardetro_EkthDilousOTAID = Convert.ToInt32(mDbDataReader("Gardetro_EkthDilousOTAID"))
            End If

            If DBNull.Value Is mDbDataReader("Gardetro_EkthDilTime") Then
                object_.Gardetro_EkthDilTime = Nothing
            Else
                object_.Gardetro_EkthDilTime = Convert.ToDateTime(mDbDataReader("Gardetro_EkthDilTime"))
            End If

            object_.Gardetro_EkthEgegram_F = "" & mDbDataReader("Gardetro_EkthEgegram_F")
            object_.Gardetro_EkthEgegram_L = "" & mDbDataReader("Gardetro_EkthEgegram_L")
            ' Gardetro_EkthEtos is read again here with the same NULL handling as above, so the
            ' value set earlier is replaced by the same one.
            If DBNull.Value Is mDbDataReader("Gardetro_EkthEtos") Then
                object_.Gardetro_EkthEtos = Nothing
            Else
                object_.Gardetro_EkthEtos = Convert.ToInt32(mDbDataReader("Gardetro_EkthEtos"))
            End If

            If DBNull.Value Is mDbDataReader("Gardetro_EkthKatigID") Then
                object_.Gardetro_EkthKatigID = Nothing
            Else
                object_.Gardetro_EkthKatigID = Convert.ToInt32(mDbDataReader("Gardetro_EkthKatigID"))
            End If

            object_.Gardetro_EkthSxolia = "" & mDbDataReader("Gardetro_EkthSxolia")
            If DBNull.Value Is mDbDataReader("Gardetro_LixiarxosID") Then
                object_.Gardetro_LixiarxosID = Nothing
            Else
                object_.Gardetro_LixiarxosID = Convert.ToInt32(mDbDataReader("Gardetro_LixiarxosID"))
            End If

            object_.LixiarxosName = "" & mDbDataReader("LixiarxosName")


            ' The object is added only after every column has been copied. An exception partway
            ' through a row leaves that row out, and the exception escapes after cleanup.
            col.Add(object_)
        End While

        Finally
        ' The reader is closed before the command and connection are disposed, because an open
        ' reader keeps the connection busy.
        If mDbDataReader IsNot Nothing Then mDbDataReader.Close()
        mDbCommand.Dispose()
        mDbConn.Close()
        mDbConn.Dispose()
        End Try

        ' Reached only when no exception occurred. Otherwise the Finally block runs and the
        ' exception propagates, so callers never see a partly filled collection.
        Return col

    End Function


    ''' <summary>
    ''' Search overload in which each string argument acts as an optional filter. An empty string,
    ''' or Nothing, which Visual Basic compares equal to "", leaves that filter out, so all-empty
    ''' arguments return the same rows as the unfiltered overload.
    ''' </summary>
    Public Shared Function LoadAllGardetro_BookEkthFromDb(ByVal pEkthID As String, _
                                                     ByVal pEkthEtos As String, _
                                                     ByVal pEkthTomos As String, _
                                                     ByVal pEkthArTomos As String, _
                                                     ByVal pID_OTADD_ID As String, _
                                                     ByVal pEkthEgegram_F As String, _
                                                     ByVal pEkthEgegram_L As String, _
                                                     ByVal pEkthCat_ID As String, _
                                                     ByVal iCount As Integer) As Gardetro_BookEkthCollection
        Dim mDbConn As SqlClient.SqlConnection = Globals.GetNewConnection()
        Dim mDbCommand As SqlClient.SqlCommand
        Dim mDbDataReader As SqlClient.SqlDataReader
        Dim col As New Gardetro_BookEkthCollection
        Dim object_ As Gardetro_BookEkth
        Dim [sTop] As String = ""

        If iCount <> -1 Then
            [sTop] = " TOP " & iCount & " "
        End If

        Dim sWhere As String
        ' "1=1" is always true, so each optional filter can simply append " AND ..." without
        ' checking whether it is the first condition.
        sWhere = "WHERE 1=1"

        ' Exact-match filters compare a column with a string parameter. SQL Server converts the
        ' value to the column's type, so a non-numeric value for a numeric column fails when the
        ' query runs.
        If pEkthID <> "" Then sWhere = sWhere & " AND Gardetro_EkthID=@EkthID"
        If pEkthEtos <> "" Then sWhere = sWhere & " AND Gardetro_EkthEtos=@EkthEtos"
        ' Prefix match. For example, pEkthTomos = "12" matches "12", "120" and "12A", but not
        ' "312".
        If pEkthTomos <> "" Then sWhere = sWhere & " AND Gardetro_EkthTomos LIKE @EkthTomos + '%'"
        If pEkthArTomos <> "" Then sWhere = sWhere & " AND Gardetro_EkthArTomos=@EkthArTomos"
        If pID_OTADD_ID <> "" Then sWhere = sWhere & " AND ID_OTADD_ID=@ID_OTADD_ID"
        ' Contains match on both sides. For example, "45" matches "145", "450" and "45" itself.
        ' Any % or _ typed by the caller also acts as a LIKE wildcard.
        If pEkthEgegram_F <> "" Then sWhere = sWhere & " AND Gardetro_EkthEgegram_F LIKE '%' + @EkthEgegram_F + '%'"
        If pEkthEgegram_L <> "" Then sWhere = sWhere & " AND Gardetro_EkthEgegram_L LIKE '%' + @EkthEgegram_L + '%'"
        If pEkthCat_ID <> "" Then sWhere = sWhere & " AND Gardetro_EkthKatigID=@EkthCat_ID"

        ' sWhere is appended directly after the select text, so that text must end where a WHERE
        ' clause can follow. The clause itself holds only fixed SQL and parameter names, never the
        ' argument values.
        mDbCommand = New SqlClient.SqlCommand("SELECT " & [sTop] & " " & Gardetro_BookEkth.Select_Statement & " " & sWhere, mDbConn)
        ' Each parameter is added under exactly the condition that appended its clause. If a
        ' clause is added without its parameter, SQL Server rejects the undeclared variable.
        If pEkthID <> "" Then mDbCommand.Parameters.AddWithValue("@EkthID", pEkthID)
        If pEkthEtos <> "" Then mDbCommand.Parameters.AddWithValue("@EkthEtos", pEkthEtos)
        If pEkthTomos <> "" Then mDbCommand.Parameters.AddWithValue("@EkthTomos", pEkthTomos)
        If pEkthArTomos <> "" Then mDbCommand.Parameters.AddWithValue("@EkthArTomos", pEkthArTomos)
        If pID_OTADD_ID <> "" Then mDbCommand.Parameters.AddWithValue("@ID_OTADD_ID", pID_OTADD_ID)
        If pEkthEgegram_F <> "" Then mDbCommand.Parameters.AddWithValue("@EkthEgegram_F", pEkthEgegram_F)
        If pEkthEgegram_L <> "" Then mDbCommand.Parameters.AddWithValue("@EkthEgegram_L", pEkthEgegram_L)
        If pEkthCat_ID <> "" Then mDbCommand.Parameters.AddWithValue("@EkthCat_ID", pEkthCat_ID)
        Try
        ' From here on, rows are mapped exactly as in the unfiltered overload, so any change to
        ' the column mapping must be made in both places.
        mDbDataReader = mDbCommand.ExecuteReader()


        While mDbDataReader.Read()
            object_ = New Gardetro_BookEkth
            object_.Gardetro_EkthID = Convert.ToInt32(mDbDataReader("Gardetro_EkthID"))
            object_.EkthCat_Descr = "" & mDbDataReader("EkthCat_Descr")
            object_.EkthCat_Template = "" & mDbDataReader("EkthCat_Template")
            object_.JobDescr = "" & mDbDataReader("JobDescr")
            If DBNull.Value Is mDbDataReader("Gardetro_EkthEtos") Then
                object_.Gardetro_EkthEtos = Nothing
            Else
                object_.Gardetro_EkthEtos = Convert.ToInt32(mDbDataReader("Gardetro_EkthEtos"))
            End If

            object_.Gardetro_EkthTomos = "" & mDbDataReader("Gardetro_EkthTomos")
            If DBNull.Value Is mDbDataReader("Gardetro_EkthArTomos") Then
                object_.Gardetro_EkthArTomos = Nothing
            Else
                object_.Gardetro_EkthArTomos = Convert.ToInt32(mDbDataReader("Gardetro_EkthArTomos"))
            End If

            If DBNull.Value Is mDbDataReader("ID_OTADD_ID") Then
                object_.ID_OTADD_ID = Nothing
            Else
                object_.ID_OTADD_ID = Convert.ToInt32(mDbDataReader("ID_OTADD_ID"))
            End If

            If DBNull.Value Is mDbDataReader("Gardetro_EkthDate") Then
                object_.Gardetro_EkthDate = Nothing
            Else
                object_.Gardetro_EkthDate = Convert.ToDateTime(mDbDataReader("Gardetro_EkthDate"))
            End If

            object_.Gardetro_EkthDescr = "" & mDbDataReader("Gardetro_EkthDescr")
            If DBNull.Value Is mDbDataReader("Gardetro_EkthDilDate") Then
                object_.Gardetro_EkthDilDate = Nothing
            Else
                object_.Gardetro_EkthDilDate = Convert.ToDateTime(mDbDataReader("Gardetro_EkthDilDate"))
            End If

            If DBNull.Value Is mDbDataReader("Gardetro_EkthDilEtos") Then
                object_.Gardetro_EkthDilEtos = Nothing
            Else
                object_.Gardetro_EkthDilEtos = Convert.ToInt32(mDbDataReader("Gardetro_EkthDilEtos"))
            End If

            object_.Gardetro_EkthDilNumber = "" & mDbDataReader("Gardetro_EkthDilNumber")
            object_.Gardetro_EkthDilousAddress = "" & mDbDataReader("Gardetro_EkthDilousAddress")
            object_.Gardetro_EkthDilousADT = "" & mDbDataReader("Gardetro_EkthDilousADT")
            If DBNull.Value Is mDbDataReader("Gardetro_EkthDilousAge") Then
                object_.Gardetro_EkthDilousAge = Nothing
            Else
                object_.Gardetro_EkthDilousAge = Convert.ToInt32(mDbDataReader("Gardetro_EkthDilousAge"))
            End If

            object_.Gardetro_EkthDilousArxiADT = "" & mDbDataReader("Gardetro_EkthDilousArxiADT")
            object_.Gardetro_EkthDilousDD_Descr = "" & mDbDataReader("DDDescr")
            object_.OTA_DDDescr = "" & mDbDataReader("OTA_DDDescr")
            If DBNull.Value Is mDbDataReader("Gardetro_EkthDilousDDID") Then
                object_.Gardetro_EkthDilousDDID = Nothing
            Else
                object_.Gardetro_EkthDilousDDID = Convert.ToInt32(mDbDataReader("Gardetro_EkthDilousDDID"))
            End If

            object_.Gardetro_EkthDilousEpon = "" & mDbDataReader("Gardetro_EkthDilousEpon")
            object_.Gardetro_EkthDilousFylo = "" & mDbDataReader("Gardetro_EkthDilousFylo")
            If DBNull.Value Is mDbDataReader("Gardetro_EkthDilousJobID") Then
                object_.Gardetro_EkthDilousJobID = Nothing
            Else
                object_.Gardetro_EkthDilousJobID = Convert.ToInt32(mDbDataReader("Gardetro_EkthDilousJobID"))
            End If

            object_.Gardetro_EkthDilousOnoma = "" & mDbDataReader("Gardetro_EkthDilousOnoma")
            object_.Gardetro_EkthDilousOTA_Descr = "" & mDbDataReader("OTADescr")
            object_.Gardetro_EkthDilousOta_Pre = "" & mDbDataReader("Gardetro_EkthDilousOta_Pre")
            If DBNull.Value Is mDbDataReader("Gardetro_EkthDilousOTAID") Then
                object_.Gardetro_EkthDilousOTAID = Nothing
            Else
                object_.Gardetro_EkthDilousOTAID = Convert.ToInt32(mDbDataReader("Gardetro_EkthDilousOTAID"))
            End If

            If DBNull.Value Is mDbDataReader("Gardetro_EkthDilTime") Then
                object_.Gardetro_EkthDilTime = Nothing
            Else
                object_.Gardetro_EkthDilTime = Convert.ToDateTime(mDbDataReader("Gardetro_EkthDilTime"))
            End If

            object_.Gardetro_EkthEgegram_F = "" & mDbDataReader("Gardetro_EkthEgegram_F")
            object_.Gardetro_EkthEgegram_L = "" & mDbDataReader("Gardetro_EkthEgegram_L")
            If DBNull.Value Is mDbDataReader("Gardetro_EkthEtos") Then
                object_.Gardetro_EkthEtos = Nothing
            Else
                object_.Gardetro_EkthEtos = Convert.ToInt32(mDbDataReader("Gardetro_EkthEtos"))
            End If

            If DBNull.Value Is mDbDataReader("Gardetro_EkthKatigID") Then
                object_.Gardetro_EkthKatigID = Nothing
            Else
                object_.Gardetro_EkthKatigID = Convert.ToInt32(mDbDataReader("Gardetro_EkthKatigID"))
            End If

            object_.Gardetro_EkthSxolia = "" & mDbDataReader("Gardetro_EkthSxolia")
            If DBNull.Value Is mDbDataReader("Gardetro_LixiarxosID") Then
                object_.Gardetro_LixiarxosID = Nothing
            Else
                object_.Gardetro_LixiarxosID = Convert.ToInt32(mDbDataReader("Gardetro_LixiarxosID"))
            End If

            object_.LixiarxosName = "" & mDbDataReader("LixiarxosName")


            ' Rows are collected in reader order, since no ORDER BY is appended to this search.
            col.Add(object_)
        End While

        Finally
        If mDbDataReader IsNot Nothing Then mDbDataReader.Close()
        mDbCommand.Dispose()
        mDbConn.Close()
        mDbConn.Dispose()
        End Try

        ' Returns an empty collection when no row matches the filters.
        Return col
    End Function



    ''' <summary>
    ''' Reads one doctor by id. When no row matches, this returns a new, unfilled Gardetro_Doctors rather
    ''' than Nothing.
    ''' </summary>
    Public Shared Function LoadGardetro_DoctorsFromDb(ByVal Doctor_ID As Long) As Gardetro_Doctors
        ' Only one row is expected for an id, so the reader is advanced once instead of looped.
        Dim mDbConn As SqlClient.SqlConnection = Globals.GetNewConnection()
        Dim mDbCommand As SqlClient.SqlCommand
        Dim mDbDataReader As SqlClient.SqlDataReader
        ' Created before the query runs, so a missing id leaves its properties at their initial
        ' values.
        Dim object_ As New Gardetro_Doctors
        mDbCommand = New SqlClient.SqlCommand("SELECT " & Gardetro_Doctors.SelectStatement & " WHERE Doctor_ID=@Doctor_ID", mDbConn)
        ' The parameter is typed Int, so a Doctor_ID outside the Int32 range cannot be sent even
        ' though the argument is a Long.
        Dim param_Doctor_ID As New SqlClient.SqlParameter("@Doctor_ID", SqlDbType.Int)
        param_Doctor_ID.Value = Doctor_ID
        mDbCommand.Parameters.Add(param_Doctor_ID)
        Try
        mDbDataReader = mDbCommand.ExecuteReader()
        ' If Read returns False, no fields are set and the unfilled object is returned.
        If mDbDataReader.Read() Then
            object_.Doctor_ID = Convert.ToInt32(mDbDataReader("Doctor_ID"))
            object_.Doctor_Descr = "" & mDbDataReader("Doctor_Descr")
            ' NULL descriptions and locations become "" through the concatenation.
            object_.Doctor_Location = "" & mDbDataReader("Doctor_Location")

        End If
        Finally
        ' Cleanup mirrors the list loaders: the reader is closed first, then the command and
        ' connection are disposed.
        If mDbDataReader IsNot Nothing Then mDbDataReader.Close()
        mDbCommand.Dispose()
        mDbConn.Close()
        mDbConn.Dispose()
        End Try

        Return object_

    End Function



    ''' <summary>
    ''' Lists doctors sorted by Doctor_Descr, limited to iCount rows unless iCount is -1.
    ''' </summary>
    Public Shared Function LoadAllGardetro_DoctorsFromDb(ByVal iCount As Integer) As Gardetro_DoctorsCollection

        Dim mDbConn As SqlClient.SqlConnection = Globals.GetNewConnection()
        Dim mDbCommand As SqlClient.SqlCommand
        Dim mDbDataReader As SqlClient.SqlDataReader
        Dim col As New Gardetro_DoctorsCollection
        Dim object_ As Gardetro_Doctors
        Dim [sTop] As String = ""

        If iCount <> -1 Then
            [sTop] = " TOP " & iCount & " "
        End If

        ' TOP is applied after ORDER BY, so a limit of 10 returns the first 10 doctors by
        ' description, not an arbitrary 10.
        mDbCommand = New SqlClient.SqlCommand("SELECT " & [sTop] & " " & Gardetro_Doctors.SelectStatement & " ORDER BY Doctor_Descr", mDbConn)
        Try
        mDbDataReader = mDbCommand.ExecuteReader()


        While mDbDataReader.Read()
            object_ = New Gardetro_Doctors
            ' A NULL Doctor_ID would throw here, since it is converted without a DBNull check.
            object_.Doctor_ID = Convert.ToInt32(mDbDataReader("Doctor_ID"))
            object_.Doctor_Descr = "" & mDbDataReader("Doctor_Descr")
            object_.Doctor_Location = "" & mDbDataReader("Doctor_Location")

            col.Add(object_)
        End While

        Finally
        If mDbDataReader IsNot Nothing Then mDbDataReader.Close()
        mDbCommand.Dispose()
        mDbConn.Close()
        mDbConn.Dispose()
        End Try

        Return col

    End Function


    ''' <summary>
    ''' Filtered doctor list. Empty or Nothing arguments skip their filter, and the result is still
    ''' sorted by description and capped by iCount.
    ''' </summary>
    Public Shared Function LoadAllGardetro_DoctorsFromDb(ByVal pDoctor_ID As String, _
                                        ByVal pDoctor_Descr As String, _
                                        ByVal pDoctor_Location As String, _
                                        ByVal iCount As Integer) As Gardetro_DoctorsCollection
        Dim mDbConn As SqlClient.SqlConnection = Globals.GetNewConnection()
        Dim mDbCommand As SqlClient.SqlCommand
        Dim mDbDataReader As SqlClient.SqlDataReader
        Dim col As New Gardetro_DoctorsCollection
        Dim object_ As Gardetro_Doctors
        Dim [sTop] As String = ""

        If iCount <> -1 Then
            [sTop] = " TOP " & iCount & " "
        End If

        Dim sWhere As String
        sWhere = "WHERE 1=1"

        ' Doctor_ID is passed as a string and compared with the column, so a non-numeric value
        ' fails at execution.
        If pDoctor_ID <> "" Then sWhere = sWhere & " AND Doctor_ID=@Doctor_ID"
        ' Prefix match on the description. Together with the * replacement below, "Pap*os" becomes
        ' the pattern "Pap%os%", which matches any description that starts with "Pap" and contains
        ' "os" later on.
        If pDoctor_Descr <> "" Then sWhere = sWhere & " AND Doctor_Descr LIKE @Doctor_Descr + '%'"
        If pDoctor_Location <> "" Then sWhere = sWhere & " AND Doctor_Location LIKE @Doctor_Location + '%'"

        ' The WHERE clause goes between the select text and ORDER BY, which is the order SQL
        ' requires.
        mDbCommand = New SqlClient.SqlCommand("SELECT " & [sTop] & " " & Gardetro_Doctors.SelectStatement & " " & sWhere & " ORDER BY Doctor_Descr", mDbConn)
        If pDoctor_ID <> "" Then mDbCommand.Parameters.AddWithValue("@Doctor_ID", pDoctor_ID)
        ' Asterisks are turned into % so callers can use * as a wildcard. This happens only in the
        ' parameter value; the SQL text stays fixed.
        If pDoctor_Descr <> "" Then mDbCommand.Parameters.AddWithValue("@Doctor_Descr", pDoctor_Descr.Replace("*", "%"))
        ' Location gets the same * to % treatment and prefix match as the description.
        If pDoctor_Location <> "" Then mDbCommand.Parameters.AddWithValue("@Doctor_Location", pDoctor_Location.Replace("*", "%"))
        Try
        mDbDataReader = mDbCommand.ExecuteReader()


        ' Each matching row becomes a new Gardetro_Doctors, added to the collection in sorted
        ' order.
        While mDbDataReader.Read()
            object_ = New Gardetro_Doctors
            object_.Doctor_ID = Convert.ToInt32(mDbDataReader("Doctor_ID"))
            object_.Doctor_Descr = "" & mDbDataReader("Doctor_Descr")
            object_.Doctor_Location = "" & mDbDataReader("Doctor_Location")


            col.Add(object_)
        End While

        Finally
        ' The reader is closed only if ExecuteReader succeeded. The command and connection are
        ' disposed in every case.
        If mDbDataReader IsNot Nothing Then mDbDataReader.Close()
        mDbCommand.Dispose()
        mDbConn.Close()
        mDbConn.Dispose()
        End Try

        ' An empty collection, not Nothing, is returned when nothing matches.
        Return col
    End Function

End Class
