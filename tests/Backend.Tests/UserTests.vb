Imports System.Globalization

Public Class UserTests

    ''' <summary>
    ''' Each test gets a new database that already holds one application, the one Globals.App_ID
    ''' refers to, named 'Ληξιαρχείο'; application counts below include it.
    ''' </summary>
    Public Sub New()
        TestDb.Fresh()
    End Sub

    Private Shared Sub AddApp(id As Integer)
        Dim a As New Application With {.AppID = id, .AppName = "App" & id, .IsActive = True}
        DataProviderSql.AddSqlApplication(a)
    End Sub

    Private Shared Function AddUser(name As String, pass As String) As Integer
        Return CInt(DataProviderSql.AddSqlAppUser(New AppUser With {.UserName = name, .UserPass = pass, .UserFullName = "Full " & name}))
    End Function

    ''' <summary>
    ''' Application 3 is the one Globals.App_ID finds, so roles default to the test application.
    ''' </summary>
    Private Shared Function AddRole(descr As String, Optional appId As Integer = 3) As Integer
        Return CInt(DataProviderSql.AddSqlRole(New Role With {.RoleDescr = descr, .AppID = appId}))
    End Function

    Private Shared Sub Link(userId As Integer, roleId As Integer)
        DataProviderSql.AddSqlUserRole(New UserRole With {.UserID = userId, .RoleID = roleId})
    End Sub

    ''' <summary>
    ''' The caller chooses the ActionID; AddSqlAction returns that same id rather than a generated
    ''' one.
    ''' </summary>
    Private Shared Sub AddAction(id As Integer, descr As String, Optional appId As Integer = 3)
        DataProviderSql.AddSqlAction(New SelroTo.Objects.Action With {.ActionID = id, .ActionDescr = descr, .AppID = appId})
    End Sub

    Private Shared Sub Grant(roleId As Integer, actionId As Integer)
        DataProviderSql.AddSqlUserRight(New UserRight With {.RoleID = roleId, .ActionID = actionId})
    End Sub

    Private Shared Function Scalar(sql As String) As String
        Return Globals.Execute_ScalarSQL(sql)
    End Function

    ' ---------------- jobs ----------------

    <Fact>
    Public Sub UserAccountsAreAddedLoadedUpdatedAndDeleted()
        Dim id As Integer = AddUser("maria", "secret")
        ' The stored password is EncryptText's output, while the loader returns the plain text
        ' "secret".
        Assert.Equal(Globals.EncryptText("secret"), Scalar("SELECT UserPass FROM Torlafen_User"))
        Dim u As AppUser = ObjectDbLoader.LoadAppUserFromDb(id)
        Assert.Equal("secret", CStr(u.UserPass))
        u.UserFullName = "Maria P."
        DataProviderSql.UpdateSqlAppUser(u)
        Assert.Equal("Maria P.", CStr(ObjectDbLoader.LoadAllAppUserFromDb(-1)(0).UserFullName))
        ' The third filter text "mar*" is a wildcard on the user name.
        Assert.Equal(1, ObjectDbLoader.LoadAllAppUserFromDb("", "", "mar*", "", "", "", -1).Count)
        DataProviderSql.DeleteSqlAppUser(id)
        Assert.Equal(0, ObjectDbLoader.LoadAllAppUserFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub DeleteSqlAppUserTransRemovesTheUserWithItsRoles()
        Dim id As Integer = AddUser("maria", "x")
        Link(id, AddRole("Clerk"))
        ' The Trans variant removes the user together with its role links, leaving both tables
        ' empty.
        DataProviderSql.DeleteSqlAppUserTrans(id)
        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM Torlafen_User"))
        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM Torlafen_UserRole"))
    End Sub

    <Fact>
    Public Sub LogInFindsTheUserByNameAndPassword()
        Dim id As Integer = AddUser("maria", "secret")
        ' The password comes first and the name second. A wrong password gives Nothing, unlike a
        ' missing id, which gives an unfilled object.
        Dim u As AppUser = ObjectDbLoader.LoadAppUserFromDbWithUserName("secret", "maria")
        Assert.Equal(id, CInt(u.UserID))
        Assert.Equal("secret", CStr(u.UserPass))
        Assert.Null(ObjectDbLoader.LoadAppUserFromDbWithUserName("wrong", "maria"))
    End Sub

    <Fact>
    Public Sub LogInWithAGreekPasswordUnderGreekCulture()
        Dim saved As CultureInfo = CultureInfo.CurrentCulture
        ' CurrentCulture belongs to the test thread, and tests run one after another, so the
        ' Finally block restores it before the next test.
        CultureInfo.CurrentCulture = New CultureInfo("el-GR")
        Try
            AddUser("μαρία", "Κωδικός")
            Assert.Equal("Κωδικός", CStr(ObjectDbLoader.LoadAppUserFromDbWithUserName("Κωδικός", "μαρία").UserPass))
        Finally
            CultureInfo.CurrentCulture = saved
        End Try
    End Sub

    <Theory>
    <InlineData("61#62#63#")>
    <InlineData("abc")>
    Public Sub LogInUpgradesAPasswordStoredInAnOldForm(stored As String)
        AddUser("maria", "x")
        Globals.SetDataSet("UPDATE Torlafen_User SET UserPass = '" & stored & "'")
        ' Both stored forms are accepted for the password "abc", and a successful login rewrites
        ' the row with EncryptText's output.
        Assert.Equal("abc", CStr(ObjectDbLoader.LoadAppUserFromDbWithUserName("abc", "maria").UserPass))
        Assert.Equal(Globals.EncryptText("abc"), Scalar("SELECT UserPass FROM Torlafen_User"))
    End Sub

    <Fact>
    Public Sub ApplicationsAreAddedLoadedUpdatedAndDeleted()
        Dim a As New Application With {.AppID = 7, .AppName = "Registry", .AppVer = "1.2", .AppDate = New DateTime(2020, 5, 1), .IsActive = False}
        ' AddSqlApplication returns the caller's AppID, so the count of 2 below is this row plus
        ' the one from the schema.
        Assert.Equal(7L, DataProviderSql.AddSqlApplication(a))
        Dim b As Application = ObjectDbLoader.LoadApplicationFromDb(7)
        Assert.Equal(New DateTime(2020, 5, 1), CDate(b.AppDate))
        b.AppName = "Archive"
        b.IsActive = True
        DataProviderSql.UpdateSqlApplication(b)
        Dim found As ApplicationCollection = ObjectDbLoader.LoadAllApplicationFromDb("", "arch", "", "", "", "", -1)
        Assert.True(CBool(found(0).IsActive))
        Assert.Equal(2, ObjectDbLoader.LoadAllApplicationFromDb(-1).Count)
        DataProviderSql.DeleteSqlApplication(7)
        ' After the delete only the schema's own application remains.
        Assert.Equal("Ληξιαρχείο", CStr(ObjectDbLoader.LoadAllApplicationFromDb(-1)(0).AppName))
    End Sub

    <Fact>
    Public Sub DeleteSqlApplicationTransRemovesItsRolesAndUserLinksOnly()
        AddApp(4)
        Dim user As Integer = AddUser("maria", "x")
        Link(user, AddRole("Clerk", 4))
        Link(user, AddRole("Keeper", 3))
        ' Application 4 goes together with its role "Clerk" and maria's link to it; "Keeper" under
        ' application 3 and its link stay.
        DataProviderSql.DeleteSqlApplicationTrans(4)
        Assert.Equal(1, ObjectDbLoader.LoadAllApplicationFromDb(-1).Count)
        Assert.Equal("Keeper", CStr(ObjectDbLoader.LoadAllRoleFromDb(-1)(0).RoleDescr))
        Assert.Equal(1, ObjectDbLoader.LoadAllUserRoleFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub RolesAreAddedLoadedUpdatedAndDeleted()
        Dim id As Integer = AddRole("Clerk")
        Dim r As Role = ObjectDbLoader.LoadRoleFromDb(id)
        Assert.Equal("Ληξιαρχείο", CStr(r.AppName))
        r.RoleDescr = "Registrar"
        DataProviderSql.UpdateSqlRole(r)
        Assert.Equal(id, CInt(ObjectDbLoader.LoadAllRoleFromDb("", "reg", Globals.App_ID, -1)(0).RoleID))
        AddRole("Archivist")
        Assert.Equal("Archivist", CStr(ObjectDbLoader.LoadAllRoleFromDb(1)(0).RoleDescr))
        DataProviderSql.DeleteSqlRole(id)
        ' Roles get consecutive ids in a fresh database, so id + 1 is "Archivist"; one role is
        ' removed plainly and the other through the Trans variant.
        DataProviderSql.DeleteSqlRoleTrans(id + 1)
        Assert.Equal(0, ObjectDbLoader.LoadAllRoleFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub DeleteSqlRoleRemovesItsRightsAndUserLinks()
        Dim role As Integer = AddRole("Clerk")
        Link(AddUser("maria", "x"), role)
        AddAction(1, "Print")
        Grant(role, 1)
        ' Deleting the role through DeleteSqlRoleTrans also removes its rights and its user links.
        DataProviderSql.DeleteSqlRoleTrans(role)
        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM Torlafen_UserRight"))
        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM Torlafen_UserRole"))
    End Sub

    <Fact>
    Public Sub DeleteSqlRoleForApplicationRemovesOnlyThatApplicationsRoles()
        AddApp(4)
        AddRole("Clerk", 4)
        AddRole("Keeper", 3)
        ' Only roles of application 4 are removed; "Keeper" of application 3 is the one left.
        DataProviderSql.DeleteSqlRoleForApplication(4)
        Assert.Equal("Keeper", CStr(ObjectDbLoader.LoadAllRoleFromDb(-1)(0).RoleDescr))
        Assert.Equal(1, ObjectDbLoader.LoadAllRoleFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub UserRolesAreAddedLoadedUpdatedAndDeleted()
        Dim user As Integer = AddUser("maria", "x")
        Dim clerk As Integer = AddRole("Clerk")
        Link(user, clerk)
        Dim ur As UserRole = ObjectDbLoader.LoadUserRoleFromDb(user, clerk)
        ' A UserRole is loaded by the pair of user and role, and it carries the user's full name
        ' built by AddUser.
        Assert.Equal("Full maria", CStr(ur.UserFullName))
        DataProviderSql.UpdateSqlUserRole(ur)
        Assert.Equal("Clerk", CStr(ObjectDbLoader.LoadAllUserRoleFromDb(-1)(0).RoleDescr))
        Link(user, AddRole("Keeper"))
        ' The second filter text is the role id, and the first, used further down, is the user id.
        Assert.Equal(1, ObjectDbLoader.LoadAllUserRoleFromDb("", CStr(clerk), -1).Count)
        DataProviderSql.DeleteSqlUserRole(user, clerk)
        Assert.Equal("Keeper", CStr(ObjectDbLoader.LoadAllUserRoleFromDb(CStr(user), "", -1)(0).RoleDescr))
        DataProviderSql.DeleteSqlUserRoleForUser(user)
        Assert.Equal(0, ObjectDbLoader.LoadAllUserRoleFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub DeleteSqlUserRoleForApplicationKeepsOtherApplicationsLinks()
        AddApp(4)
        Dim user As Integer = AddUser("maria", "x")
        Link(user, AddRole("Clerk", 4))
        Link(user, AddRole("Keeper", 3))
        ' Links to application 4's roles are removed, but both roles themselves remain.
        DataProviderSql.DeleteSqlUserRoleForApplication(4)
        Assert.Equal("Keeper", CStr(ObjectDbLoader.LoadAllUserRoleFromDb(-1)(0).RoleDescr))
        Assert.Equal(2, ObjectDbLoader.LoadAllRoleFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub ActionsAreAddedLoadedUpdatedAndDeleted()
        Assert.Equal(10L, DataProviderSql.AddSqlAction(New SelroTo.Objects.Action With {.ActionID = 10, .ActionDescr = "Print", .AppID = Globals.App_ID, .ActionDateIn = New DateTime(2021, 3, 4)}))
        Dim a As SelroTo.Objects.Action = ObjectDbLoader.LoadActionFromDb(10)
        Assert.Equal(New DateTime(2021, 3, 4), CDate(a.ActionDateIn))
        a.ActionDescr = "Print birth"
        ' Clearing the date and updating stores a null, which ActionDateIn_IsNull then reports.
        a.ActionDateIn = Nothing
        DataProviderSql.UpdateSqlAction(a)
        ' "print*b" matches "Print birth" through the wildcard.
        Dim found As ActionCollection = ObjectDbLoader.LoadAllActionFromDb("", "print*b", Globals.App_ID, "", -1)
        Assert.True(found(0).ActionDateIn_IsNull)
        AddAction(11, "Archive")
        Assert.Equal("Archive", CStr(ObjectDbLoader.LoadAllActionFromDb(1)(0).ActionDescr))
        DataProviderSql.DeleteSqlAction(10)
        Assert.Equal(1, ObjectDbLoader.LoadAllActionFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub RightsOfARoleAreAddedLoadedUpdatedAndDeleted()
        Dim role As Integer = AddRole("Clerk")
        AddAction(1, "Print")
        AddAction(2, "Archive")
        Grant(role, 1)
        Grant(role, 2)
        ' The right is loaded by role and action, and it carries the action's description.
        Dim r As UserRight = ObjectDbLoader.LoadUserRightFromDb(role, 1)
        Assert.Equal("Print", CStr(r.ActionDescr))
        DataProviderSql.UpdateSqlUserRight(r)
        Assert.Equal("Archive", CStr(ObjectDbLoader.LoadAllUserRightFromDb(-1)(0).ActionDescr))
        ' Role id, action id and application together narrow the list to the one granted action.
        Assert.Equal(1, ObjectDbLoader.LoadAllUserRightFromDb(CStr(role), "1", Globals.App_ID, -1).Count)
        DataProviderSql.DeleteSqlUserRight(role, 1)
        Assert.Equal(2, CInt(ObjectDbLoader.LoadAllUserRightFromDb("", "", "", -1)(0).ActionID))
        DataProviderSql.DeleteSqlUserRightForRole(role)
        Assert.Equal(0, ObjectDbLoader.LoadAllUserRightFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub LoadActionsForUserGivesEachGrantedActionOfThisApplicationOnce()
        AddApp(4)
        Dim user As Integer = AddUser("maria", "x")
        Dim clerk As Integer = AddRole("Clerk")
        Dim keeper As Integer = AddRole("Keeper")
        Link(user, clerk)
        Link(user, keeper)
        AddAction(1, "Print")
        AddAction(2, "Other app", 4)
        AddAction(3, "Not granted")
        Grant(clerk, 1)
        Grant(keeper, 1)
        Grant(keeper, 2)
        ' Maria holds two roles that both grant action 1, and Keeper also grants action 2 of
        ' application 4; action 3 is granted to nobody. The result is action 1 once: duplicates
        ' collapse and other applications are left out.
        Dim acts As ActionCollection = ObjectDbLoader.LoadActionsForUser(user)
        Assert.Equal(1, acts.Count)
        Assert.Equal("Print", CStr(acts(0).ActionDescr))
        ' A user with no roles gets an empty collection, not Nothing.
        Assert.Equal(0, ObjectDbLoader.LoadActionsForUser(user + 1).Count)
    End Sub

    <Fact>
    Public Sub LoadersGiveAnUnfilledObjectForAMissingKey()
        ' A missing key gives an object whose key field reports IsNull, not Nothing.
        Assert.True(ObjectDbLoader.LoadAppUserFromDb(99).UserID_IsNull)
        Assert.True(ObjectDbLoader.LoadApplicationFromDb(99).AppID_IsNull)
        Assert.True(ObjectDbLoader.LoadRoleFromDb(99).RoleID_IsNull)
        Assert.True(ObjectDbLoader.LoadUserRoleFromDb(99, 99).UserID_IsNull)
        Assert.True(ObjectDbLoader.LoadActionFromDb(99).ActionID_IsNull)
        Assert.True(ObjectDbLoader.LoadUserRightFromDb(99, 99).RoleID_IsNull)
    End Sub

    ' ---------------- audit trail, pictures, connection strings, licence ----------------

    <Fact>
    Public Sub AuditLogWritesOneRowPerKnownAction()
        Dim u As New AppUser With {.UserID = 5, .UserName = "maria"}
        For Each act As String In {"U_R", "I_R", "D_R", "R_D", "U_D"}
            ' Each call writes one Torlafen_AuditLog row with the given action code and record id
            ' "5".
            Globals.AuditLog("frmUsers", u, act, "5")
        Next
        Dim ds As DataSet = Globals.GetDataSet("SELECT AL_Action, AL_Table, AL_Rec_ID, AL_Data_Curr FROM Torlafen_AuditLog ORDER BY AL_ID")
        Assert.Equal(5, ds.Tables(0).Rows.Count)
        Assert.Equal("U_D", CStr(ds.Tables(0).Rows(4)("AL_Action")))
        Assert.Equal("5", CStr(ds.Tables(0).Rows(2)("AL_Rec_ID")))
        ' Rows are read in AL_ID order, so their positions follow the loop: the "U_R" row stores
        ' the object as bytes, while the "D_R" row stores no data.
        Assert.IsType(Of Byte())(ds.Tables(0).Rows(0)("AL_Data_Curr"))
        Assert.Equal(DBNull.Value, ds.Tables(0).Rows(2)("AL_Data_Curr"))
    End Sub

    <Fact>
    Public Sub Convert_ObjectToDSGivesTheObjectAsATable()
        Dim ds As DataSet = Globals.Convert_ObjectToDS(New AppUser With {.UserID = 5, .UserName = "maria"})
        ' The object's type name becomes the table name and its properties become columns.
        Assert.Equal("maria", CStr(ds.Tables("AppUser").Rows(0)("UserName")))
    End Sub

    <Fact>
    Public Sub DeleteSqlTorlafen_PicDeletesOnlyThatRecordsPicturesOfThatTable()
        Globals.SetDataSet("INSERT INTO Gardetro_Pic (RecID, TableName) VALUES (1, 'Gen'), (1, 'Wed'), (2, 'Gen')")
        ' The delete matches both RecID and TableName, so record 1 of 'Wed' and record 2 of 'Gen'
        ' survive.
        Globals.DeleteSqlTorlafen_Pic("1", "Gen")
        Assert.Equal("2", Scalar("SELECT COUNT(*) FROM Gardetro_Pic"))
        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM Gardetro_Pic WHERE RecID = 1 AND TableName = 'Gen'"))
    End Sub

    <Fact>
    Public Sub ConnectionStringsAreKeptUnreadableAndGiveTheStringBack()
        Dim plain As String = Globals.ConString
        Dim hidden As String = Globals.Encrypt_Constring(plain)
        ' The hidden form does not contain the server name.
        Assert.DoesNotContain("localhost", hidden)
        Globals.SetConString(Globals.Decrypt_Constring(hidden))
        Assert.Equal(plain, Globals.ConString)
        ' After the decrypted string is set back, the database it names can still be queried.
        Assert.Equal(1, ObjectDbLoader.LoadAllApplicationFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub Check_SnRefusesAMissingFileAndAFileWithoutTheSerial()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "backend-tests", Guid.NewGuid().ToString("N") & ".sn")
        ' The file has not been created yet, so Check_Sn returns 9318.
        Assert.Equal(9318, Globals.Check_Sn("ABC123", "1", file))
        IO.File.WriteAllLines(file, {"65#66#", "70#71#72#"})
        ' A file whose lines do not hold the serial returns a different code, 9918.
        Assert.Equal(9918, Globals.Check_Sn("ABC123", "1", file))
        IO.File.Delete(file)
    End Sub

End Class
