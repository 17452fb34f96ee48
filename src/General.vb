Imports System.Configuration
Imports System.Data.SqlClient

''' <summary>
''' Values shared by every screen: the connection, the logged-in user, the company's e-invoice
''' details (and the copies the reports print), the buyer and totals of the current document.
''' Sub Main starts the program: login, company details, then the main window.
''' </summary>
Public Module General
    ' session
    Public connstr As String = "", username As String = "", userrole As String = "", isactiveuser As String = ""
    ' e-invoice portal login
    Public usernmlsc As String = "", PWdLsc As String = ""
    ' company (tblEInvMast)
    Public OurGStNo As String = "", OurLegalNm As String = "", OurAdd1 As String = "", OurAdd2 As String = "", OurLoc As String = ""
    Public OurPinCd As String = "", OurStCd As String = "", OurPh As String = "", OurEmail As String = ""
    ' company details as printed on the reports
    Public OurLegalNmPr As String = "", ouradd1pr As String = "", ouradd2pr As String = "", ourpincdpr As String = "", ourphnopr As String = "", ourgstnopr As String = ""
    Public ourstnm As String = "UK", OurBillStateNm As String = "Uttarakhand"
    ' current document
    Public invtyp As String = "", invtypstr As String = ""
    Public snoinv As Integer, invidnew As Integer, invidsnosale As Integer
    Public totsalewt, totInvAssVal, totInvAmtwithTax, InvIGSTAmt, InvCGSTAmt, InvSGSTAmt, InvTcsTAmt As Double
    ' buyer of the current document
    Public PrNm As String = "", supfrm As String = "", GSTCd As String = "", mobno As String = "", emailoff As String = ""
    Public AddLn1 As String = "", AddLn2 As String = "", city As String = "", bstate As String = "", pincd As String = ""

    <STAThread>
    Public Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        connstr = ConfigurationManager.AppSettings("connstr")
        usernmlsc = ConfigurationManager.AppSettings("usernmlsc") & ""
        PWdLsc = ConfigurationManager.AppSettings("PWdLsc") & ""
        If LoginForm.ShowDialog() <> DialogResult.OK Then Exit Sub
        loadcompany()
        ' The default instance: the screens re-enable their menu items through frmMain.
        Application.Run(frmMain)
    End Sub

    ''' <summary>
    ''' Checks the user name and password against tblusersac2: a changed password is stored as
    ''' HashPassword gives it, an older row holds the password itself. On a match sets username,
    ''' userrole and isactiveuser and returns True; otherwise leaves them as they were.
    ''' </summary>
    Public Function checklogin(uname As String, pwd As String) As Boolean
        Using conn As New SqlConnection(connstr), cmd As New SqlCommand("select username,userrole,isactive,pwd from tblusersac2 where username=@username and (pwd=@pwd or pwd like 'pbkdf2$%')", conn)
            cmd.Parameters.AddWithValue("@username", uname)
            cmd.Parameters.AddWithValue("@pwd", pwd)
            conn.Open()
            Using dr = cmd.ExecuteReader()
                If Not dr.Read() Then Return False
                Dim stored = dr("pwd").ToString()
                If stored.StartsWith("pbkdf2$") AndAlso stored <> HashPassword(pwd, stored) Then Return False
                username = dr("username").ToString()
                userrole = dr("userrole").ToString()
                isactiveuser = dr("isactive").ToString()
                Return True
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Returns "pbkdf2$salt$key": PBKDF2 (HMAC-SHA1, 100000 rounds) of the password over a new
    ''' random 12-byte salt, or over the salt of a stored value to check a password against it.
    ''' The 48 characters fit tblusersac2.pwd.
    ''' </summary>
    Public Function HashPassword(pwd As String, Optional stored As String = Nothing) As String
        Dim salt(11) As Byte
        If stored Is Nothing Then
            Using rng As New Security.Cryptography.RNGCryptoServiceProvider()
                rng.GetBytes(salt)
            End Using
        Else
            salt = Convert.FromBase64String(stored.Split("$"c)(1))
        End If
        Using kdf As New Security.Cryptography.Rfc2898DeriveBytes(pwd, salt, 100000)
            Return "pbkdf2$" & Convert.ToBase64String(salt) & "$" & Convert.ToBase64String(kdf.GetBytes(18))
        End Using
    End Function

    ''' <summary>
    ''' Loads the user's company row of tblEInvMast into the Our* fields and the printed copies.
    ''' </summary>
    Public Sub loadcompany()
        Using conn As New SqlConnection(connstr), cmd As New SqlCommand("select OurGStNo,OurLegalNm,OurAdd1,OurAdd2,OurLoc,OurPinCd,OurStCd,OurPh,OurEmail from tblEInvMast where username=@username", conn)
            cmd.Parameters.AddWithValue("@username", username)
            conn.Open()
            Using dr = cmd.ExecuteReader()
                If dr.Read() Then
                    OurGStNo = dr("OurGStNo").ToString()
                    OurLegalNm = dr("OurLegalNm").ToString()
                    OurAdd1 = dr("OurAdd1").ToString()
                    OurAdd2 = dr("OurAdd2").ToString()
                    OurLoc = dr("OurLoc").ToString()
                    OurPinCd = dr("OurPinCd").ToString()
                    OurStCd = dr("OurStCd").ToString()
                    OurPh = dr("OurPh").ToString()
                    OurEmail = dr("OurEmail").ToString()
                End If
            End Using
        End Using
        OurLegalNmPr = OurLegalNm
        ouradd1pr = OurAdd1
        ouradd2pr = OurAdd2
        ourpincdpr = OurPinCd
        ourphnopr = OurPh
        ourgstnopr = OurGStNo
    End Sub
End Module
