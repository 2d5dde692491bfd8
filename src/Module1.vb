Option Strict Off
Option Explicit On
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.Compatibility.VB6
Module Module1

    Const ICC_USEREX_CLASSES As Short = &H200S

    Private Structure tagInitCommonControlsEx
        Dim lngSize As Integer
        Dim lngICC As Integer
    End Structure

    Private Declare Function InitCommonControlsEx Lib "comctl32.dll" (ByRef iccex As tagInitCommonControlsEx) As Boolean

    Public gsOpleiding As String 'Huidige opleiding als string
    Public giOpleiding As Short 'Huidige opleiding die wordt bekeken
    Public giOpleidingMax As Short 'Langste lengte opleidingen tot nu toe

    Public gsDatabase As String   'Database met UNTIS-data
    Public gsDataFolder As String 'Datafolder
    Public gDateSep As String  'Datum-scheider
    Public gvDatum As Object
    Public giApp As Short 'geeft weer of de app in of uit is
    Public gsAppINI As String
    'Voortaan zelf geen messageboxen, maar gbAuto
    Public gbAuto As Boolean 'Laat je toe om je programma helemaal automatisch te laten doorlopen

    Public gbCheckAll As Boolean 'Moet er gechecked gaan worden op dubbele gekoppelde eds-vakken
    Public gbCheckCommagescheidenOpleidingenen As Boolean 'Komma-haakjes-principe

    Public watchfolder As IO.FileSystemWatcher

    ''' <summary>
    ''' Return de gsDataFolder of zoek hem in de registry
    ''' </summary>
    ''' <returns>map waarin de Opleidingen.mdb staat</returns>
    ''' <remarks></remarks>
    Public Function getDataDir() As String

        Dim sTmp As String
        Dim sMsg As String
        ' The folder is cached in gsDataFolder. Only the first call reads the registry or prompts
        ' the user, and later calls return the same value.
        If gsDataFolder = "" Then
            sTmp = getDataDirFromRegister()
            If sTmp = "" Then

                'Standaard werkmap is my-documents\Companyname\ productname
                sTmp = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                ' Dir returns "" when the folder cannot be found or listed. Either case is treated
                ' as having no rights.
                If Dir(sTmp, FileAttribute.Directory) = "" Then
                    sMsg = "U heeft geen rechten op de folder : " & sTmp & Chr(13) & "Neem contact op met uw systeembeheerder"
                    Call algMSG(sMsg)
                    sTmp = InputBox("Werkmap met schrijf-rechten:", "Werkmap (schrijfrechten)")
                    If sTmp = "" Then
                        sMsg = "U heeft geen werkmap gekozen." & Chr(13) & "Neem contact op met uw systeembeheerder, het programma wordt nu afgesloten."
                        Call algMSG(sMsg)
                        End
                        ' End has already stopped the whole process, so this line never runs.
                        Exit Function
                    End If
                    If Dir(sTmp, FileAttribute.Directory) = "" Then
                        sMsg = "U heeft geen rechten op de folder : " & sTmp & Chr(13) & "Neem contact op met uw systeembeheerder, het programma wordt nu afgesloten."
                        Call algMSG(sMsg)
                        End
                        Exit Function
                    End If
                End If

                'companyname toevoegen
                sTmp = sTmp & "\" & Application.CompanyName
                ' MkDir creates one level at a time, so the company folder must exist before the
                ' product folder. The check after it decides whether the folder is usable.
                If Dir(sTmp, FileAttribute.Directory) = "" Then MkDir(sTmp)
                If Dir(sTmp, FileAttribute.Directory) = "" Then
                    sMsg = "U heeft geen rechten op de folder : " & sTmp & Chr(13) & "Neem contact op met uw systeembeheerder"
                    Call algMSG(sMsg)
                    End
                End If

                'productname toevoegen
                sTmp = sTmp & "\" & Application.ProductName
                If Dir(sTmp, FileAttribute.Directory) = "" Then MkDir(sTmp)
                If Dir(sTmp, FileAttribute.Directory) = "" Then
                    sMsg = "U heeft geen rechten op de folder : " & sTmp & Chr(13) & "Neem contact op met uw systeembeheerder"
                    Call algMSG(sMsg)
                    End
                End If

            End If
            ' A folder taken from the registry is used as stored: no company or product name is
            ' added and its existence is not checked.
            gsDataFolder = sTmp
        End If
        getDataDir = gsDataFolder
    End Function
    ''' <summary>
    ''' Haal de werkmap uit de registry
    ''' </summary>
    ''' <remarks></remarks>
    Public Function getDataDirFromRegister() As String
        Dim UNTISkoppelingKEY As RegistryKey
        'Haal de Map uit Registry
        Try
            ' CreateSubKey makes the key if it is absent. SetDataDirFromRegister opens it with
            ' OpenSubKey and depends on it being there. Any failure here returns "", so getDataDir
            ' falls back to My Documents.
            UNTISkoppelingKEY = Registry.CurrentUser.CreateSubKey("Software\UNTISkoppeling\", RegistryKeyPermissionCheck.ReadWriteSubTree)
            If UNTISkoppelingKEY.GetValue("Werkmap") <> Nothing Then
                getDataDirFromRegister = UNTISkoppelingKEY.GetValue("Werkmap").ToString
            Else
                getDataDirFromRegister = ""
            End If
            UNTISkoppelingKEY.Close()
        Catch ex As Exception
            getDataDirFromRegister = ""
        End Try
    End Function
    ''' <summary> Schrijf werkmap in registry als Werkmap</summary>
    ''' <remarks></remarks>
    Sub SetDataDirFromRegister(ByVal sMap As String)
        Dim UNTISkoppelingKEY As RegistryKey
        Try
            UNTISkoppelingKEY = Registry.CurrentUser.OpenSubKey("Software\UNTISkoppeling\", True)
            UNTISkoppelingKEY.SetValue("Werkmap", sMap)
            UNTISkoppelingKEY.Close()
        Catch ex As Exception
            MessageBox.Show("Fout tijdens schrijven in registry error:" & System.Environment.NewLine & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Haal path uit file
    ''' </summary>
    ''' <param name="sFile">filenaam</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function getDir(ByRef sFile As String) As String
        'Zoek laatste / of \ en geef alles tot en met dat teken terug
        Dim bHit As Short
        Dim i As Short
        bHit = 0
        i = 0
        getDir = ""
        If sFile <> "" Then
            i = Len(sFile)
            For i = i To 1 Step -1
                If Mid(sFile, i, 1) = "/" Or Mid(sFile, i, 1) = "\" Then
                    getDir = Left(sFile, i)
                    Exit For
                End If
            Next i
        End If
    End Function
    Public Sub algMSG(ByRef sMessage As String)
        ' When gbAuto is set, no message is shown, so a run can continue unattended.
        If Not gbAuto Then
            MsgBox(sMessage, , My.Application.Info.Title)
        End If
    End Sub
    Public Function algYESNO(ByRef sMessage As String, Optional ByRef bDefSecondButton As Boolean = False, Optional ByRef bOkCancel As Boolean = False) As Boolean
        Dim iTmp As Short
        ' In auto mode nothing is asked and the result is False, so unattended runs always take
        ' the No or Cancel path.
        If Not gbAuto Then
            iTmp = MsgBox(sMessage, IIf(bOkCancel, MsgBoxStyle.OkCancel, MsgBoxStyle.YesNo) + IIf(bDefSecondButton, MsgBoxStyle.DefaultButton2, MsgBoxStyle.OkOnly), My.Application.Info.Title)
            If iTmp = MsgBoxResult.Ok Or iTmp = MsgBoxResult.Yes Then algYESNO = True
        End If
    End Function
    Public Function algYESNOCancel(ByRef bCancel As Boolean, ByRef sMessage As String, Optional ByRef bDefSecondButton As Boolean = False) As Boolean
        Dim iTmp As Short
        ' This dialog is shown even when gbAuto is set.
        iTmp = MsgBox(sMessage, MsgBoxStyle.YesNoCancel + IIf(bDefSecondButton, MsgBoxStyle.DefaultButton2, MsgBoxStyle.OkOnly), My.Application.Info.Title)
        If iTmp = MsgBoxResult.Yes Then algYESNOCancel = True
        ' bCancel is only ever set to True, so the caller must start it at False.
        ' Both No and Cancel return False.
        If iTmp = MsgBoxResult.Cancel Then bCancel = True
    End Function
    ''' <summary>
    ''' Haalt een instelling op uit het ini-bestand of uit de registry
    ''' </summary>
    ''' <param name="sSubject">sectie</param>
    ''' <param name="sKey">sleutel</param>
    ''' <param name="sDefault">Default value</param>
    ''' <param name="bGlobal"> = true dan gebruik van het ini-bestand, anders de registry</param>
    ''' <param name="sINIFile">ini-bestand</param>
    ''' <returns>string van de value</returns>
    ''' <remarks> bGlobal en sinifile gebruiken om mogelijkheid tot globale ini te houden</remarks>
    Public Function secIniGetStr(ByRef sSubject As String, ByRef sKey As String, ByRef sDefault As String, ByVal bGlobal As Boolean, Optional ByRef sINIFile As String = "") As String
        Dim lRc As Short
        ' The buffer holds 255 characters, and longer values are cut off. The API returns the
        ' number of characters copied, so "abc" gives lRc 3 and Left removes the padding. A
        ' missing key returns the default.
        Dim sValue As New FixedLengthString(255)

        secIniGetStr = ""
        If bGlobal = True Then
            lRc = GetPrivateProfileString(sSubject, sKey, sDefault, sValue.Value, 255, CStr(IIf(sINIFile <> "", sINIFile, getDataDir() & gsAppINI & ".ini")))
            If lRc > 0 Then
                secIniGetStr = Left(sValue.Value, lRc)
            End If
        Else
            ' If the registry read fails, the value is read from the default ini file instead.
            On Error GoTo secIniGetStrLocalErr
            ' GetSetting and SaveSetting both use HKCU\Software\VB and VBA Program
            ' Settings\<ProductName>.
            secIniGetStr = GetSetting(My.Application.Info.ProductName, sSubject, sKey, sDefault)
            Exit Function

        End If

        Exit Function

secIniGetStrLocalErr:
        ' The fallback always reads the default ini file and ignores sINIFile.
        lRc = GetPrivateProfileString(sSubject, sKey, sDefault, sValue.Value, 255, getDataDir() & gsAppINI & ".ini")
        If lRc > 0 Then
            secIniGetStr = Left(sValue.Value, lRc)
        Else
            secIniGetStr = ""
        End If

    End Function

    Public Function algSQLDate(ByVal vDate As DateTime) As String
        algSQLDate = ""
        If IsDate(vDate) = False Then Exit Function

        ' Example: with gDateSep "#", 4 March 2024 gives "#03/04/2024#". The slashes are escaped,
        ' because in a .NET format string "/" becomes the current culture's date separator.
        algSQLDate = gDateSep & Format(vDate, "MM\/dd\/yyyy") & gDateSep
    End Function
    ''' <summary>
    ''' 2012: Verschuiving van ini-file variabele naar registry => niet meer persoon-afhankelijk
    ''' </summary>
    ''' <param name="sSubject"></param>
    ''' <param name="sKey"></param>
    ''' <param name="sValue"></param>
    Public Function secIniSetStr(ByVal sSubject As String, ByVal sKey As String, ByVal sValue As String, ByVal bGlobal As Boolean) As Short
        Dim lRc As Short

        If bGlobal = True Then
            ' Returns -1 (True stored in a Short) on success and 0 on failure.
            lRc = WritePrivateProfileString(sSubject, sKey, sValue, getDataDir() & gsAppINI & ".ini")
            If lRc > 0 Then
                secIniSetStr = True
            End If
        Else
            ' If the registry write fails, the value is written to the default ini file instead.
            On Error GoTo secIniSetStrLocalErr
            SaveSetting(My.Application.Info.ProductName, sSubject, sKey, sValue)
            secIniSetStr = True
            Exit Function

        End If
        Exit Function
secIniSetStrLocalErr:
        lRc = WritePrivateProfileString(sSubject, sKey, sValue, getDataDir() & gsAppINI & ".ini")
        If lRc > 0 Then
            secIniSetStr = True
        End If

    End Function
    ''' <summary> Haalt path uit file</summary>
    Public Function GetFolderPath(ByVal sFile As String) As String
        ' Only "\" counts here, and the result has no trailing separator. For example,
        ' "C:\a\b.txt" gives "C:\a".
        Dim iR As Integer
        GetFolderPath = ""
        For iR = Len(sFile) To 1 Step -1
            If Mid(sFile, iR, 1) = "\" Then
                GetFolderPath = Left(sFile, iR - 1)
                Exit For
            End If
        Next iR
    End Function
End Module
