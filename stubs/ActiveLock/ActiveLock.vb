' Stand-in for the ActiveLock 3.6 licensing library (not the real library). It makes no key and
' accepts none: the program runs as an unregistered copy on its trial, as a new user's copy would.
' The trial is recorded, at its first run, in a file beside the key store; once its days have
' passed, or after KillTrial, Acquire refuses. Turning the clock back, setting a longer trial or
' ResetTrial (which only takes back KillTrial) does not lengthen it.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Namespace ActiveLock3_6NET
    Public Interface _IActiveLock
        Property SoftwareName As String
        Property SoftwareVersion As String
        Property SoftwarePassword As String
        Property SoftwareCode As String
        Property LicenseKeyType As Integer
        Property TrialType As Integer
        Property TrialLength As Integer
        Property TrialHideType As Integer
        Property TrialWarning As Integer
        Property LockType As Integer
        Property AutoRegister As Integer
        Property AutoRegisterKeyPath As String
        Property CheckTimeServerForClockTampering As Integer
        Property CheckSystemFilesForClockTampering As Integer
        Property LicenseFileType As Integer
        Property KeyStoreType As Integer
        Property KeyStorePath As String
        ReadOnly Property EventNotifier As ActiveLockEventNotifier
        Sub Init(appPath As String, ByRef autoRegisterKeyPath As String)
        Sub Acquire(ByRef message As String, ByRef remainingTrialDays As String, ByRef remainingTrialRuns As String, ByRef trialLength As String,
                    ByRef usedDays As String, ByRef expirationDate As String, ByRef registeredUser As String, ByRef registeredLevel As String,
                    ByRef licenseClass As String, ByRef maxCount As String, ByRef licenseFileType As String, ByRef licenseType As String)
        Function InstallationCode(user As String, Optional poLicense As Object = Nothing) As String
        Sub Register(libKey As String, Optional user As String = "")
        Sub ResetTrial()
        Sub KillTrial()
        Sub KillLicense(softwareNameAndVersion As String, keyStorePath As String)
    End Interface

    Public Class ActiveLockEventNotifier
        Public Event ValidateValue(ByRef value As String)
    End Class

    Public Class Globals
        Public Function NewInstance() As _IActiveLock
            Return New ActiveLock
        End Function
    End Class

    Friend Class ActiveLock
        Implements _IActiveLock
        Private Const Ended As String = "Free Trial for this application has ended."
        Public Property SoftwareName As String Implements _IActiveLock.SoftwareName
        Public Property SoftwareVersion As String Implements _IActiveLock.SoftwareVersion
        Public Property SoftwarePassword As String Implements _IActiveLock.SoftwarePassword
        Public Property SoftwareCode As String Implements _IActiveLock.SoftwareCode
        Public Property LicenseKeyType As Integer Implements _IActiveLock.LicenseKeyType
        Public Property TrialType As Integer Implements _IActiveLock.TrialType
        Public Property TrialLength As Integer Implements _IActiveLock.TrialLength
        Public Property TrialHideType As Integer Implements _IActiveLock.TrialHideType
        Public Property TrialWarning As Integer Implements _IActiveLock.TrialWarning
        Public Property LockType As Integer Implements _IActiveLock.LockType
        Public Property AutoRegister As Integer Implements _IActiveLock.AutoRegister
        Public Property AutoRegisterKeyPath As String Implements _IActiveLock.AutoRegisterKeyPath
        Public Property CheckTimeServerForClockTampering As Integer Implements _IActiveLock.CheckTimeServerForClockTampering
        Public Property CheckSystemFilesForClockTampering As Integer Implements _IActiveLock.CheckSystemFilesForClockTampering
        Public Property LicenseFileType As Integer Implements _IActiveLock.LicenseFileType
        Public Property KeyStoreType As Integer Implements _IActiveLock.KeyStoreType
        Public Property KeyStorePath As String Implements _IActiveLock.KeyStorePath
        Public ReadOnly Property EventNotifier As New ActiveLockEventNotifier Implements _IActiveLock.EventNotifier

        ''' <summary>
        ''' This stub's Init only checks that SoftwareName and KeyStorePath are set; appPath and
        ''' autoRegisterKeyPath are ignored. The ActiveLock library, when AutoRegister is on,
        ''' instead registers from the key file at autoRegisterKeyPath.
        ''' </summary>
        Public Sub Init(appPath As String, ByRef autoRegisterKeyPath As String) Implements _IActiveLock.Init
            If String.IsNullOrEmpty(SoftwareName) OrElse String.IsNullOrEmpty(KeyStorePath) Then Throw New InvalidOperationException("SoftwareName and KeyStorePath must be set before Init.")
        End Sub

        ''' <summary>The trial record: start date, last date seen, trial length, ended flag.</summary>
        Private ReadOnly Property TrialFile As String
            Get
                Return Path.Combine(Path.GetDirectoryName(KeyStorePath.Replace("\"c, Path.DirectorySeparatorChar)), SoftwareName & SoftwareVersion & ".trial")
            End Get
        End Property

        Public Sub Acquire(ByRef message As String, ByRef remainingTrialDays As String, ByRef remainingTrialRuns As String, ByRef trialDays As String,
                           ByRef usedDays As String, ByRef expirationDate As String, ByRef registeredUser As String, ByRef registeredLevel As String,
                           ByRef licenseClass As String, ByRef maxCount As String, ByRef fileType As String, ByRef licenseType As String) Implements _IActiveLock.Acquire
            If TrialType = 0 Then Throw New ApplicationException("There is no valid license for this application.")
            Dim today = DateTime.Today
            If Not File.Exists(TrialFile) Then
                Directory.CreateDirectory(Path.GetDirectoryName(TrialFile))
                WriteRecord(today, today, TrialLength, False)
            End If
            Dim f = File.ReadAllLines(TrialFile)
            Dim start = DateTime.Parse(f(0), Globalization.CultureInfo.InvariantCulture)
            Dim lastSeen = DateTime.Parse(f(1), Globalization.CultureInfo.InvariantCulture)
            Dim length = CInt(f(2))
            Dim killed = CBool(f(3))
            Dim used = CInt((today - start).TotalDays)
            If today < lastSeen OrElse today < start Then killed = True
            If used >= length Then killed = True
            WriteRecord(start, If(today > lastSeen, today, lastSeen), length, killed)
            If killed Then
                message = Ended
                Throw New ApplicationException("There is no valid license for this application. " & Ended)
            End If
            remainingTrialDays = CStr(length - used)
            remainingTrialRuns = "0"
            trialDays = CStr(length)
            usedDays = CStr(used)
            message = "Free Trial Days Left: " & (length - used) & vbCrLf & "Used Days: " & used & " of " & length
        End Sub

        Private Sub WriteRecord(start As Date, lastSeen As Date, length As Integer, killed As Boolean)
            File.WriteAllLines(TrialFile, {start.ToString("yyyy-MM-dd"), lastSeen.ToString("yyyy-MM-dd"), length.ToString, killed.ToString})
        End Sub

        ''' <summary>A request code computed from this machine, the user and the product.</summary>
        Public Function InstallationCode(user As String, Optional poLicense As Object = Nothing) As String Implements _IActiveLock.InstallationCode
            Dim text = Environment.MachineName & "|" & user & "|" & SoftwareName & "|" & SoftwareVersion
            Using sha = SHA256.Create()
                Return Convert.ToBase64String(sha.ComputeHash(Encoding.UTF8.GetBytes(text)))
            End Using
        End Function

        ''' <summary>No key is valid.</summary>
        Public Sub Register(libKey As String, Optional user As String = "") Implements _IActiveLock.Register
            ' Every key is refused here, so the program can never leave the trial. The ActiveLock
            ' library instead installs the licence when the key matches this installation and
            ' product.
            Throw New ApplicationException("Invalid liberation key.")
        End Sub

        ''' <summary>Takes back KillTrial: the trial goes on from its first day, never longer, and no new trial starts.</summary>
        Public Sub ResetTrial() Implements _IActiveLock.ResetTrial
            If Not File.Exists(TrialFile) Then Return
            Dim f = File.ReadAllLines(TrialFile)
            WriteRecord(DateTime.Parse(f(0), Globalization.CultureInfo.InvariantCulture), DateTime.Parse(f(1), Globalization.CultureInfo.InvariantCulture), CInt(f(2)), False)
        End Sub

        Public Sub KillTrial() Implements _IActiveLock.KillTrial
            Dim today = DateTime.Today
            If File.Exists(TrialFile) Then
                Dim f = File.ReadAllLines(TrialFile)
                WriteRecord(DateTime.Parse(f(0), Globalization.CultureInfo.InvariantCulture), DateTime.Parse(f(1), Globalization.CultureInfo.InvariantCulture), CInt(f(2)), True)
            Else
                Directory.CreateDirectory(Path.GetDirectoryName(TrialFile))
                WriteRecord(today, today, TrialLength, True)
            End If
        End Sub

        Public Sub KillLicense(softwareNameAndVersion As String, keyStorePath As String) Implements _IActiveLock.KillLicense
            If Not String.IsNullOrEmpty(keyStorePath) AndAlso File.Exists(keyStorePath) Then File.Delete(keyStorePath)
        End Sub
    End Class
End Namespace
