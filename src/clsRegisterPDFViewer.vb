' Checks the COM registration of the viewer control under SOFTWARE\Classes, and repairs it when
' rights allow, in either the machine hive or the current user hive. CheckOCXRegistration is the
' entry point. It first probes read and write access to both hives into the four flags, then tries
' the machine hive through IsRegisteredHKLM and only afterwards the user hive through
' IsRegisteredHKCU, both of which branch on those flags. A registration counts as usable when
' AllKeysExist finds the fixed key and value set and the file named by the InprocServer32 default
' exists. A stale path is rewritten, and a missing set is written by InstallRegKeys and then read
' back. Most failures return False with a user message in the ByRef sMsg, and PathToOCX must be
' set before the check because every path write uses it.
Option Strict On

Imports System.IO

''' <summary>
''' Holds no state beyond the access flags and the control path, so a new instance must run
''' CheckOCXRegistration before its private helpers can give meaningful results.
''' </summary>
Public Class clsRegisterPDFViewer
    '
    ' Suppors Windows XP, 2003 Server and W98SE
    'Maybe works with XP MCE
    ' Some strings are included twice in CheckVal
    '
    Private mbLocalMachineReadAccess As Boolean
    ''' <summary>
    ''' These access flags are set only by CheckOCXRegistration and are read by IsRegisteredHKLM and
    ''' IsRegisteredHKCU; until that call they are all False.
    ''' </summary>
    Private mbLocalMachineWriteAccess As Boolean
    Private mbCurrentUserReadAccess As Boolean
    Private mbCurrentUserWriteAccess As Boolean
    '
    Private msPathToOCX As String

    ''' <summary>
    ''' Key paths are relative to the classes root and are prefixed with SOFTWARE\Classes for each
    ''' hive, so the same strings serve the machine and the user registration.
    ''' </summary>
    Private strCLSIDKey As String = "CLSID\{4971A1E0-2254-11D7-BD2E-08004608C318}"
    Private strTypeLibKey As String = "TypeLib\{23319180-2253-11D7-BD2E-08004608C318}"
    Private strInterfaceKey1 As String = "Interface\{59DF0320-224E-11D7-BD2E-08004608C318}"
    Private strInterfaceKey2 As String = "Interface\{1C7759A0-2254-11D7-BD2E-08004608C318}"

    ''' <summary>
    ''' The control file path is written as the InprocServer32 default, the type library win32 entry
    ''' and the ToolboxBitmap32 entry. Set it before CheckOCXRegistration, since SetValue throws on
    ''' a Nothing value and such a write then reports False.
    ''' </summary>
    Friend WriteOnly Property PathToOCX() As String
        Set(ByVal Value As String)
            msPathToOCX = Value
        End Set
    End Property

    ''' <summary>
    ''' Reports whether the requested access to a machine key is possible. A read probe of a missing
    ''' key returns True because OpenSubKey gives Nothing instead of failing, so only an exception,
    ''' such as a security error, turns the result into False.
    ''' </summary>
    Private Function AccLM(ByVal strKey As String, _
                           ByVal boolWriteAccess As Boolean) As Boolean
        ' True means access is available
        ' Works also on CU
        Try
            ' Click on the OCX will sometimes raise a permission denied error
            ' Open the key
            Dim regkey As Microsoft.Win32.RegistryKey
            ' With boolWriteAccess True, OpenSubKey throws when the key exists but write access is
            ' denied, and the Catch turns that into False.
            regkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(strKey, boolWriteAccess)
            ' If the key does not exits and we try to create it
            If regkey Is Nothing And boolWriteAccess Then
                ' For a missing key, write rights are proven by creating and removing a sibling
                ' probe key whose name ends in X, e.g. the CLSID key path followed by X; either
                ' step throwing gives False.
                regkey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(strKey & "X")
                Microsoft.Win32.Registry.LocalMachine.DeleteSubKey(strKey & "X")
            End If
            ' Releases whichever handle is held: the opened key, or the handle returned for the
            ' probe key, which is already deleted.
            If regkey IsNot Nothing Then regkey.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    '
    Private Function AccCu(ByVal strKey As String, _
                           ByVal boolWriteAccess As Boolean) As Boolean
        ' Same for changing the Current User Registry
        Try
            ' Mirrors AccLM step for step against the current user hive, including the probe key
            ' with the X suffix for missing keys and True for a readable but absent key.
            Dim regkey As Microsoft.Win32.RegistryKey
            regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(strKey, boolWriteAccess)
            ' If the key does not exits and we try to create it
            If regkey Is Nothing And boolWriteAccess Then
                regkey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(strKey & "X")
                Microsoft.Win32.Registry.CurrentUser.DeleteSubKey(strKey & "X")
            End If
            If regkey IsNot Nothing Then regkey.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    '
    Private Function AllKeysExist(ByVal strRegLocation As String) As Boolean
        ' False if any key or value does not exist as expected
        Try
            ' Checks the same list that InstallRegKeys writes, in the same order, and stops at the
            ' first mismatch. KEY_ONLY needs only the key, "@" compares the default value, and
            ' ("", "") goes through CheckVal's Case Else and requires an empty or absent default
            ' value.
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey, "@", "XpdfViewer Class") Then Return False
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\Control", "", "") Then Return False
            ' InprocServer32 is checked only for existence, so the control path written there is
            ' not compared here; IsRegisteredHKLM and IsRegisteredHKCU test it separately with
            ' File.Exists.
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\InprocServer32", "KEY_ONLY", "") Then Return False
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\InprocServer32", "ThreadingModel", "Apartment") Then Return False
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\ProgID", "@", "Xpdf.XpdfViewer.3") Then Return False
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\VersionIndependentProgID", "@", "Xpdf.XpdfViewer") Then Return False
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\TypeLib", "@", "{23319180-2253-11D7-BD2E-08004608C318}") Then Return False
            ' InstallRegKeys writes this key with the path plus ",1", so it is likewise checked
            ' only for existence.
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\ToolboxBitmap32", "KEY_ONLY", "") Then Return False
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\Version", "@", "3.1") Then Return False
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\MiscStatus", "", "") Then Return False
            ' The comparison is on text, so the value must have been written as the string 131473,
            ' which InstallRegKeys does.
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\MiscStatus\1", "@", "131473") Then Return False
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\Implemented Categories", "", "") Then Return False
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\Implemented Categories\{40FC6ED4-2438-11CF-A3DB-080036F12502", "", "") Then Return False
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\Implemented Categories\{40FC6ED5-2438-11CF-A3DB-080036F12502", "", "") Then Return False
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\\Xpdf.XpdfViewer", "@", "XpdfViewer Class") Then Return False
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\\Xpdf.XpdfViewer\CLSID", "@", "{4971A1E0-2254-11D7-BD2E-08004608C318}") Then Return False
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\\Xpdf.XpdfViewer\CurVer", "@", "Xpdf.XpdfViewer.3") Then Return False
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\\Xpdf.XpdfViewer.3", "@", "XpdfViewer Class") Then Return False
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\\Xpdf.XpdfViewer.3\CLSID", "@", "{4971A1E0-2254-11D7-BD2E-08004608C318}") Then Return False
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\\TypeLib", "KEY_ONLY", "") Then Return False
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\" & strTypeLibKey, "KEY_ONLY", "") Then Return False
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\" & strTypeLibKey & "\3.1", "KEY_ONLY", "") Then Return False
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\" & strTypeLibKey & "\3.1\FLAGS", "KEY_ONLY", "") Then Return False
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\" & strTypeLibKey & "\3.1\0", "KEY_ONLY", "") Then Return False
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\" & strTypeLibKey & "\3.1\0\win32", "KEY_ONLY", "") Then Return False
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\" & strTypeLibKey & "\3.1\HELPDIR", "KEY_ONLY", "") Then Return False
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\\Interface", "KEY_ONLY", "") Then Return False
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\" & strInterfaceKey1, "KEY_ONLY", "") Then Return False
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\" & strInterfaceKey1 & "\ProxyStubClsid", "KEY_ONLY", "") Then Return False
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\" & strInterfaceKey1 & "\ProxyStubClsid32", "KEY_ONLY", "") Then Return False
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\" & strInterfaceKey1 & "\TypeLib", "KEY_ONLY", "") Then Return False
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\" & strInterfaceKey2, "KEY_ONLY", "") Then Return False
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\" & strInterfaceKey2 & "\ProxyStubClsid", "KEY_ONLY", "") Then Return False
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\" & strInterfaceKey2 & "\ProxyStubClsid32", "KEY_ONLY", "") Then Return False
            If Not CheckVal(strRegLocation, "SOFTWARE\Classes\" & strInterfaceKey2 & "\TypeLib", "KEY_ONLY", "") Then Return False
            Return True
        Catch ex As Exception
            ' CheckVal catches its own errors, so this Catch covers only failures outside those
            ' calls.
            Return False
        End Try
    End Function
    '
    Private Function DeleteKey(ByVal strRegLocation As String, _
                        ByVal strKey As String) As Boolean
        ' Always returns False
        If strRegLocation = "HKLM" Then
            ' The False argument makes a missing key a no-op instead of an exception. A key that
            ' still has subkeys throws, and nothing here catches that, so the exception reaches
            ' the caller.
            Microsoft.Win32.Registry.LocalMachine.DeleteSubKey(strKey, False)
        Else
            ' Any location other than exactly HKLM, including HKCU or a misspelt name, goes to the
            ' current user hive; CheckVal and WriteVal choose the hive the same way.
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKey(strKey, False)
        End If
    End Function
    '
    Private Function CheckVal(ByVal strRegLocation As String, _
                                ByVal strKey As String, _
                                ByVal strValueName As String, _
                                ByVal strValue As String) As Boolean
        ' Returns True if the key or a value exists
        ' Works for "@" value names
        Try
            ' A missing key leaves regkey as Nothing. Every branch then calls a member on it, and
            ' the resulting exception is caught as False, so an absent key always reads as a
            ' mismatch.
            Dim regkey As Microsoft.Win32.RegistryKey
            ' The comparison uses the default binary string comparison, so it is case-sensitive,
            ' and a lower-case hklm selects the user hive.
            If strRegLocation = "HKLM" Then
                regkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(strKey)
            Else
                regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(strKey)
            End If
            Dim strTempReturn As String
            Select Case strValueName
                Case "KEY_ONLY"
                    ' Key exists
                    strTempReturn = ""
                    ' KEY_ONLY ignores strValue and returns True as soon as the key opens.
                    regkey.Close()
                    Return True
                Case "@"
                    ' Nothing as the name reads the key's default value, and the "" fallback makes
                    ' an absent default equal an expected "".
                    strTempReturn = CStr(regkey.GetValue(Nothing, ""))
                    regkey.Close()
                Case Else
                    ' An empty value name also reads the default value, so the ("", "") checks
                    ' pass only when the key exists with no default or an empty one. CStr turns a
                    ' numeric value into text, e.g. 1 becomes "1".
                    strTempReturn = CStr(regkey.GetValue(strValueName, ""))
                    regkey.Close()
            End Select
            ' Requires an exact match; e.g. a stored default of 3.10 fails an expected 3.1.
            If strTempReturn = strValue Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    '
    Private Function WriteVal(ByVal strRegLocation As String, _
                            ByVal strKey As String, _
                            ByVal strValueName As String, _
                            ByVal strValue As String) As Boolean
        ' False if any key or value could not be written
        Try
            ' CreateSubKey opens an existing key for writing, or creates it along with any missing
            ' parent keys, so a child path can be written before its parent.
            Dim regkey As Microsoft.Win32.RegistryKey
            If strRegLocation = "HKLM" Then
                regkey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(strKey)
            Else
                regkey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(strKey)
            End If
            Select Case strValueName
                ' An empty value name only makes sure the key exists; strValue is ignored.
                Case ""
                    ' Key created
                    regkey.Close()
                Case "@"
                    ' Writes the default value as a string and replaces any existing default.
                    regkey.SetValue(Nothing, strValue)
                    regkey.Close()
                Case Else
                    regkey.SetValue(strValueName, strValue)
                    regkey.Close()
            End Select
            ' Any failure, such as denied access or a Nothing strValue, ends in the Catch, so the
            ' caller sees only True or False.
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    '
    Friend Function CheckOCXRegistration(ByRef sMsg As String) As Boolean
        ' Check current status of OCX registration
        ' Return true if registration preees
        ' READ access?
        mbLocalMachineReadAccess = AccLM("SOFTWARE\Classes\" & strCLSIDKey, False)
        ' WRITE access?
        mbLocalMachineWriteAccess = AccLM("SOFTWARE\Classes\" & strCLSIDKey, True)
        ' Same for CU
        mbCurrentUserReadAccess = AccCu("SOFTWARE\Classes\" & strCLSIDKey, False)
        ' All four probes run against the CLSID key before any lookup, because IsRegisteredHKLM
        ' and IsRegisteredHKCU choose their branches only from these flags, which stay as measured
        ' here for the rest of the call.
        mbCurrentUserWriteAccess = AccCu("SOFTWARE\Classes\" & strCLSIDKey, True)
        '
        ' Both cannot be false
        If Not mbCurrentUserReadAccess And Not mbLocalMachineReadAccess Then
            ' Read access fails only when opening the key throws, so this message appears only
            ' when both hives refuse reading; a merely missing key does not trigger it.
            sMsg = "OCX - Unable to read registration information." & vbCrLf & _
            "Please contact Example Publishing International (techhelp@publisher.example)." & vbCrLf & vbCrLf & _
            "NOTE:" & vbCrLf & _
            "If you are running this software from a NETWORK DRIVE (not C: or D: or a CD), " & vbCrLf & _
            "please read first the instructions on our support page http://www.publisher.example/cm/support_network.htm"
            'No access to HKLM or HKCU
            Return False
        End If
        '
        ' 1 Look for registration in hklm
        If IsRegisteredHKLM(sMsg) Then
            ' A True from the machine hive skips the user hive entirely. A False may already carry
            ' a message in sMsg, which IsRegisteredHKCU can overwrite.
            Return True
        Else
            ' 2 Look for registration in hkcu
            If IsRegisteredHKCU(sMsg) Then
                Return True
            Else
                ' When both hives fail, sMsg holds the last message set along the way, or the
                ' caller's incoming value if a failed install set none.
                Return False
            End If
        End If
        ' Done
    End Function

    ''' <summary>
    ''' Decides from the access flags whether the machine hive holds a usable registration,
    ''' repairing the path or installing the full set when the hive is writable. Branches that only
    ''' set a message, and the case without machine read access, reach End Function and return the
    ''' default False.
    ''' </summary>
    Private Function IsRegisteredHKLM(ByRef sMsg As String) As Boolean
        ' True if the app can run
        ' Can check for path to the ocx here
        ' Note can works for Windows 98SE, W2K and above
        ' 
        If mbLocalMachineReadAccess Then
            ' Read access
            If AllKeysExist("HKLM") Then
                ' Just the path to the ocx could be damaged - correctable with write ac
                ' Open the key
                Dim regkey As Microsoft.Win32.RegistryKey
                ' AllKeysExist has just confirmed this key, so regkey is expected to be
                ' non-Nothing here; it is opened read-only.
                regkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Classes\" & strCLSIDKey & _
                                    "\InprocServer32", False)
                ' Try the value
                Dim sTemp As String = CStr(regkey.GetValue(Nothing, ""))
                regkey.Close()
                ' File.Exists is also False for the empty fallback, so a missing default is
                ' handled like a moved file. For example, a path on drive D: after the program is
                ' started from E: takes the rewrite branch.
                If File.Exists(sTemp) Then
                    Return True
                Else
                    ' Try to write the new path
                    If mbLocalMachineWriteAccess Then
                        ' Write access - correct the path
                        ' The result of the rewrite is returned.
                        Return WriteVal("HKLM", "SOFTWARE\Classes\" & strCLSIDKey & _
                                    "\InprocServer32", "@", msPathToOCX)
                    Else
                        ' No Local Machine Write
                        ' OCX not registered or not at the expected location
                        ' and no access to the LM Registry
                        ' CU Registry can still be tried
                        sMsg = "You need to have XPdfViewer.ocx at " & sTemp & vbCrLf & _
                        "If you run the program from a CD, you could need to use another CD drive"
                        ' This False leaves the message for CheckOCXRegistration, which then tries
                        ' the user hive and may replace it.
                        Return False
                    End If
                End If
            Else
                ' All_Keys do not exist
                If mbLocalMachineWriteAccess Then
                    ' Reached with machine write access and an incomplete machine set; the OS
                    ' check decides whether a per-user registration can exist at all.
                    If IsOS_VersionW2KandAbove() Then
                        ' Delete the keys in CU if they exist
                        If AllKeysExist("HKCU") Then
                            ' A complete per-user set is removed before the machine install, so
                            ' the two hives do not hold separate registrations of the same CLSID.
                            If DeleteRegKeys("HKCU") Then
                                ' InstallRegKeys reads everything back, so True here means the
                                ' machine set now passes AllKeysExist.
                                If InstallRegKeys("HKLM") Then
                                    Return True
                                Else
                                    Return False
                                End If
                            Else
                                ' May be some keys in CU were written to the LM
                                If IsRegisteredHKCU(sMsg) Then
                                    ' After a failed delete the per-user set may be partly
                                    ' removed. IsRegisteredHKCU then finds it incomplete and
                                    ' reinstalls it when the user hive is writable.
                                    Return True
                                Else
                                    Return False
                                End If
                            End If
                        Else
                            ' There is no per-user set to clear, so the machine set is written
                            ' directly.
                            If InstallRegKeys("HKLM") Then
                                Return True
                            Else
                                Return False
                            End If
                        End If
                    Else
                        ' OS below W2K
                        ' Do not try HKCU
                        If InstallRegKeys("HKLM") Then
                            ' Before Windows 2000 only the machine hive is used, which matches
                            ' IsRegisteredHKCU refusing those systems.
                            Return True
                        Else
                            Return False
                        End If
                    End If
                Else
                    ' Machine Registry Read but no write
                    If IsOS_VersionW2KandAbove() Then
                        ' OK try the CU
                        If IsRegisteredHKCU(sMsg) Then
                            ' The machine hive is readable but not writable, so on Windows 2000
                            ' and later the user hive is the fallback, and its message stays in
                            ' sMsg.
                            Return True
                        Else
                            ' sMsg set in IsReg_HKCU
                            Return False
                        End If
                    Else
                        ' RegRead but not write on W98SE, W Me
                        sMsg = "You need to have administrative or power user rights to use the software for the " & _
                                "first time in order to allow COM component registration. " & _
                                "Consult your IT department or Example Publishing (techhelp@publisher.example)."
                    End If
                End If
            End If
        End If
        ' No RegRead in LM AND - no RegWrite in LM OR - not W2K at least
    End Function

    ''' <summary>
    ''' Makes the same decisions as IsRegisteredHKLM for the current user hive, but only where
    ''' IsOS_VersionW2KandAbove is True. Each failing path sets a message, and the message-only
    ''' branches return the default False.
    ''' </summary>
    Private Function IsRegisteredHKCU(ByRef sMsg As String) As Boolean
        ' True if we can run the app
        ' works for Windows 98SE, W2K and above
        If mbCurrentUserReadAccess Then
            ' Per-user registration is accepted only on Windows 2000 and later; earlier systems
            ' get the machine-registry message below.
            If IsOS_VersionW2KandAbove() Then
                ' All_Keys exist?
                If AllKeysExist("HKCU") Then
                    ' Check the path
                    Dim regkey As Microsoft.Win32.RegistryKey
                    ' Opened read-only after AllKeysExist has confirmed the key.
                    regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\Classes\" & strCLSIDKey & _
                                        "\InprocServer32", False)
                    Dim sTemp As String = CStr(regkey.GetValue(Nothing, ""))
                    regkey.Close()
                    ' Uses the same path test as the machine branch: an empty or stale path fails
                    ' File.Exists and is rewritten when the hive is writable.
                    If File.Exists(sTemp) Then
                        Return True
                    Else
                        ' Try to write the new path
                        If mbCurrentUserWriteAccess Then
                            ' Write access - correct the path
                            ' As in the machine branch, the result of the rewrite is returned.
                            Return WriteVal("HKCU", "SOFTWARE\Classes\" & strCLSIDKey & _
                                        "\InprocServer32", "@", msPathToOCX)
                        Else
                            ' No writing in user registry
                            ' OCX not registered or not at the expected location
                            ' and no access to the LM Registry
                            sMsg = "You need to have XPdfViewer.ocx at " & sTemp & vbCrLf & _
                            "If you run the program from a CD, you could need to use another CD drive"
                            ' No later fallback follows the user hive, so this message reaches the
                            ' caller of CheckOCXRegistration.
                            Return False
                        End If
                    End If
                Else
                    ' Without write access and without a complete set, this falls through to the
                    ' default False with the rights message.
                    If mbCurrentUserWriteAccess Then
                        ' write access - can change the registry
                        If InstallRegKeys("HKCU") Then Return True Else Return False
                    Else
                        ' No CU write access
                        sMsg = "You need to have administrative or power user rights to use the software for the " & _
                                "first time in order to allow COM component registration. " & _
                                "Consult your IT department or Example Publishing (techhelp@publisher.example)."
                    End If
                End If
            Else
                ' RegRead under W98SE, W Me
                sMsg = "You need to have administrative or power user rights to use the software for the " & _
                        "first time in order to allow to write to the local machine registry for " & _
                        "COM component registration. " & _
                        "Consult your IT department or Example Publishing (techhelp@publisher.example)."
            End If
        Else
            ' Reached when the user hive cannot be read, and returns False explicitly, unlike the
            ' message-only branches above.
            sMsg = "You need to have administrative or power user rights to use the software for the " & _
                    "first time in order to be able to access the local user or machine registry for " & _
                    "COM component registration. " & _
                    "Consult your IT department or Example Publishing (techhelp@publisher.example)."
            Return False
        End If
    End Function
    '
    Private Function InstallRegKeys(ByVal strRegLocation As String) As Boolean
        ' Returns True if every key was written
        Try
            ' WriteVal catches its own exceptions and reports them only through its return value,
            ' so the keys are read back at the end: a key that could not be written gives False.
            WriteVal(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey, "@", "XpdfViewer Class")
            WriteVal(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\Control", "", "")
            ' AllKeysExist only checks that InprocServer32 exists, so the path written here is
            ' first tested by File.Exists on the next registration check.
            WriteVal(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\InprocServer32", "@", msPathToOCX)
            ' Apartment is the standard COM threading value for an in-process control used from
            ' single-threaded apartments.
            WriteVal(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\InprocServer32", "ThreadingModel", "Apartment")
            WriteVal(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\ProgID", "@", "Xpdf.XpdfViewer.3")
            WriteVal(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\VersionIndependentProgID", "@", "Xpdf.XpdfViewer")
            WriteVal(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\TypeLib", "@", "{23319180-2253-11D7-BD2E-08004608C318}")
            ' The ",1" suffix is appended to the control path; later checks only look for this
            ' key's existence.
            WriteVal(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\ToolboxBitmap32", "@", msPathToOCX & ",1")
            WriteVal(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\Version", "@", "3.1")
            WriteVal(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\MiscStatus", "", "")
            ' Written as a string so that CheckVal's text comparison matches it.
            WriteVal(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\MiscStatus\1", "@", "131473")
            WriteVal(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\Implemented Categories", "", "")
            WriteVal(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\Implemented Categories\{40FC6ED4-2438-11CF-A3DB-080036F12502", "", "")
            WriteVal(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\Implemented Categories\{40FC6ED5-2438-11CF-A3DB-080036F12502", "", "")
            WriteVal(strRegLocation, "SOFTWARE\Classes\\Xpdf.XpdfViewer", "@", "XpdfViewer Class")
            WriteVal(strRegLocation, "SOFTWARE\Classes\\Xpdf.XpdfViewer\CLSID", "@", "{4971A1E0-2254-11D7-BD2E-08004608C318}")
            WriteVal(strRegLocation, "SOFTWARE\Classes\\Xpdf.XpdfViewer\CurVer", "@", "Xpdf.XpdfViewer.3")
            WriteVal(strRegLocation, "SOFTWARE\Classes\\Xpdf.XpdfViewer.3", "@", "XpdfViewer Class")
            WriteVal(strRegLocation, "SOFTWARE\Classes\\Xpdf.XpdfViewer.3\CLSID", "@", "{4971A1E0-2254-11D7-BD2E-08004608C318}")
            WriteVal(strRegLocation, "SOFTWARE\Classes\\TypeLib", "", "")
            WriteVal(strRegLocation, "SOFTWARE\Classes\" & strTypeLibKey, "", "")
            WriteVal(strRegLocation, "SOFTWARE\Classes\" & strTypeLibKey & "\3.1", "", "")
            WriteVal(strRegLocation, "SOFTWARE\Classes\" & strTypeLibKey & "\3.1\FLAGS", "", "")
            WriteVal(strRegLocation, "SOFTWARE\Classes\" & strTypeLibKey & "\3.1\0", "", "")
            ' The type library's win32 entry also points at the control file; later checks compare
            ' only the key's existence, not this path.
            WriteVal(strRegLocation, "SOFTWARE\Classes\" & strTypeLibKey & "\3.1\0\win32", "@", msPathToOCX)
            WriteVal(strRegLocation, "SOFTWARE\Classes\" & strTypeLibKey & "\3.1\HELPDIR", "", "")
            WriteVal(strRegLocation, "SOFTWARE\Classes\\Interface", "", "")
            WriteVal(strRegLocation, "SOFTWARE\Classes\" & strInterfaceKey1, "", "")
            WriteVal(strRegLocation, "SOFTWARE\Classes\" & strInterfaceKey1 & "\ProxyStubClsid", "", "")
            WriteVal(strRegLocation, "SOFTWARE\Classes\" & strInterfaceKey1 & "\ProxyStubClsid32", "", "")
            WriteVal(strRegLocation, "SOFTWARE\Classes\" & strInterfaceKey1 & "\TypeLib", "", "")
            WriteVal(strRegLocation, "SOFTWARE\Classes\" & strInterfaceKey2, "", "")
            WriteVal(strRegLocation, "SOFTWARE\Classes\" & strInterfaceKey2 & "\ProxyStubClsid", "", "")
            WriteVal(strRegLocation, "SOFTWARE\Classes\" & strInterfaceKey2 & "\ProxyStubClsid32", "", "")
            WriteVal(strRegLocation, "SOFTWARE\Classes\" & strInterfaceKey2 & "\TypeLib", "", "")
            ' The read-back uses the same list, so any entry whose write failed makes the whole
            ' install report False, while the entries already written stay in place.
            Return AllKeysExist(strRegLocation)
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function DeleteRegKeys(ByVal strRegLocation As String) As Boolean
        ' Returns True if no exception detected
        Try
            ' Keys are deleted one at a time through DeleteKey, whose non-recursive DeleteSubKey
            ' throws for a key that still has subkeys. The first exception ends the list, returns
            ' False and leaves every key after it in place.
            DeleteKey(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey)
            DeleteKey(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\Control")
            DeleteKey(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\InprocServer32")
            ' A repeated path finds the key already gone, which DeleteKey treats as a no-op.
            DeleteKey(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\InprocServer32")
            DeleteKey(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\ProgID")
            DeleteKey(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\VersionIndependentProgID")
            DeleteKey(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\TypeLib")
            DeleteKey(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\ToolboxBitmap32")
            DeleteKey(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\Version")
            DeleteKey(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\MiscStatus")
            DeleteKey(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\MiscStatus\1")
            DeleteKey(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\Implemented Categories")
            DeleteKey(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\Implemented Categories\{40FC6ED4-2438-11CF-A3DB-080036F12502")
            DeleteKey(strRegLocation, "SOFTWARE\Classes\" & strCLSIDKey & "\Implemented Categories\{40FC6ED5-2438-11CF-A3DB-080036F12502")
            DeleteKey(strRegLocation, "SOFTWARE\Classes\\Xpdf.XpdfViewer")
            DeleteKey(strRegLocation, "SOFTWARE\Classes\\Xpdf.XpdfViewer\CLSID")
            DeleteKey(strRegLocation, "SOFTWARE\Classes\\Xpdf.XpdfViewer\CurVer")
            DeleteKey(strRegLocation, "SOFTWARE\Classes\\Xpdf.XpdfViewer.3")
            DeleteKey(strRegLocation, "SOFTWARE\Classes\\Xpdf.XpdfViewer.3\CLSID")
            DeleteKey(strRegLocation, "SOFTWARE\Classes\\TypeLib")
            DeleteKey(strRegLocation, "SOFTWARE\Classes\" & strTypeLibKey)
            DeleteKey(strRegLocation, "SOFTWARE\Classes\" & strTypeLibKey & "\3.1")
            DeleteKey(strRegLocation, "SOFTWARE\Classes\" & strTypeLibKey & "\3.1\FLAGS")
            DeleteKey(strRegLocation, "SOFTWARE\Classes\" & strTypeLibKey & "\3.1\0")
            DeleteKey(strRegLocation, "SOFTWARE\Classes\" & strTypeLibKey & "\3.1\0\win32")
            DeleteKey(strRegLocation, "SOFTWARE\Classes\" & strTypeLibKey & "\3.1\HELPDIR")
            DeleteKey(strRegLocation, "SOFTWARE\Classes\\Interface")
            DeleteKey(strRegLocation, "SOFTWARE\Classes\" & strInterfaceKey1)
            DeleteKey(strRegLocation, "SOFTWARE\Classes\" & strInterfaceKey1 & "\ProxyStubClsid")
            DeleteKey(strRegLocation, "SOFTWARE\Classes\" & strInterfaceKey1 & "\ProxyStubClsid32")
            DeleteKey(strRegLocation, "SOFTWARE\Classes\" & strInterfaceKey1 & "\TypeLib")
            DeleteKey(strRegLocation, "SOFTWARE\Classes\" & strInterfaceKey2)
            DeleteKey(strRegLocation, "SOFTWARE\Classes\" & strInterfaceKey2 & "\ProxyStubClsid")
            DeleteKey(strRegLocation, "SOFTWARE\Classes\" & strInterfaceKey2 & "\ProxyStubClsid32")
            DeleteKey(strRegLocation, "SOFTWARE\Classes\" & strInterfaceKey2 & "\TypeLib")
            ' True means only that no delete threw; keys that were missing count as deleted.
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    '   Test if Operating System Version is W2K or above
    Private Function IsOS_VersionW2KandAbove() As Boolean
        ' For callers that need only the yes/no result; the name slot receives an empty string.
        Dim sNameOfOS As String = ""
        Return IsOS_VersionW2KandAbove(sNameOfOS)
    End Function

    ''' <summary>
    ''' Maps Environment.OSVersion to whether the system is Windows 2000 or later, choosing a
    ''' descriptive name along the way. The Win32Windows platform gives False; on Win32NT, major 3
    ''' and 4 give False. Major 5, major 6, any other major, any other platform and any exception
    ''' give True.
    ''' </summary>
    Private Function IsOS_VersionW2KandAbove(ByVal sNameOfOS As String) As Boolean
        Dim OS As OperatingSystem
        Try
            OS = Environment.OSVersion
            With OS
                Select Case .Platform
                    ' Minor versions 0, 10 and 90 only pick a name; every minor version on this
                    ' platform reaches the Return False at the end of this case.
                    Case System.PlatformID.Win32Windows
                        ' Test minor versions and building number
                        Select Case .Version.Minor
                            Case 0
                                sNameOfOS = "Windows 95"
                            Case 10
                                If .Version.Revision.ToString = "2222A" Then
                                    sNameOfOS = "Windows 98 Second Edition"
                                Else
                                    sNameOfOS = "Windows 98"
                                End If
                            Case 90
                                sNameOfOS = "Windows Me"
                        End Select
                        Return False
                    Case System.PlatformID.Win32NT
                        ' Test major, minor and building versions
                        Select Case .Version.Major
                            Case 3
                                sNameOfOS = "Windows NT 3.51"
                                Return False
                            Case 4
                                sNameOfOS = "Windows NT 4.0"
                                Return False
                            Case 5
                                If .Version.Minor = 0 Then
                                    sNameOfOS = "Windows 2000"
                                ElseIf .Version.Minor = 1 Then
                                    sNameOfOS = "Windows XP"
                                ElseIf .Version.Minor = 2 Then
                                    sNameOfOS = "Windows Server 2003"
                                Else
                                    sNameOfOS = "Version " & .Version.ToString
                                End If
                                Return True
                            ' Minor versions above 0 count as well; e.g. 6.1 gets a Version text
                            ' name and still gives True.
                            Case 6
                                If .Version.Minor = 0 Then
                                    sNameOfOS = "Windows Vista"
                                Else
                                    sNameOfOS = "Version " & .Version.ToString
                                End If
                                Return True
                        End Select
                End Select
            End With
            ' Major versions not listed, such as 10, and platforms outside both cases reach this
            ' line and count as Windows 2000 or later.
            Return True
        Catch ex As Exception
            Return True ' Not expected
        End Try
    End Function

End Class
