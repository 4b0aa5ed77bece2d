''' <summary>
''' Keeps a per-device license in an XML file named license.info beside the executing assembly and
''' decides whether this machine is registered. License holds one device ID and a list of LicenseKey
''' entries, each a key string with the time it was saved. The shared constructor reads the machine
''' ID and loads the file, and Register appends a key and rewrites the file. Callers must set a
''' non-blank GroupHash before UnlockCode or Registered can give a real answer. UnlockCode derives a
''' code from the machine ID and that hash, and Registered looks for a stored key equal to it.
''' </summary>
Public Class LicenseKey
    Public Key As String
    Public SavedDate As Date

    Public Sub New()

    End Sub
    ''' <summary>
    ''' The empty constructor above lets XmlSerializer create LicenseKey objects while reading the
    ''' file, and this one is used by Register.
    ''' </summary>
    Public Sub New(ByVal key As String, ByVal savedDate As Date)
        Me.Key = key
        Me.SavedDate = savedDate
    End Sub
End Class

''' <summary>
''' Root object written to and read from license.info, so its public fields make up the XML layout.
''' </summary>
Public Class License
    Public DeviceID As String
    Public Keys As New List(Of LicenseKey)

End Class

Public Class LicenseManager


    Private Shared bIsReg As Boolean = False
    Private Shared sMachineID As String = ""
    Private Shared sGroupHash As String = ""
    Private Shared objLicense As License
    Private Shared currentGroupHash As String = String.Empty
    ''' <summary>
    ''' Becomes True on the first non-blank GroupHash and is never reset.
    ''' </summary>
    Private Shared isHashSet As Boolean = False
    ''' <summary>
    ''' Computed once and then cached, so setting a different GroupHash later does not change the
    ''' code that Registered compares against.
    ''' </summary>
    Private Shared currentUCode As String = String.Empty
    Private Const sLicenseFileName As String = "license.info"

    ''' <summary>
    ''' Checks run in this order: no hash or no code gives Unknown, then an empty key list or a
    ''' DeviceID different from this machine gives Unregistered. Only after that is a matching
    ''' stored key looked for. For example, a file whose DeviceID is another machine's is
    ''' Unregistered even when one of its keys matches.
    ''' </summary>
    Public Shared ReadOnly Property Registered() As RegisteredMode
        Get
            debugLog.Add2Log("registered property: start", "LicenseManage")
            If Not isHashSet Then Return RegisteredMode.Unknown
            If UnlockCode = String.Empty Then Return RegisteredMode.Unknown

            If objLicense.Keys.Count = 0 Then Return RegisteredMode.Unregistered
            If objLicense.DeviceID <> sMachineID Then Return RegisteredMode.Unregistered

            ' FindIndex returns -1 when no stored key equals currentUCode.
            Dim idx As Integer = objLicense.Keys.FindIndex(AddressOf sameKey)

            If idx >= 0 Then
                Return RegisteredMode.Registered
            Else
                Return RegisteredMode.Unregistered
            End If
        End Get
    End Property

    Private Shared Function sameKey(ByVal matchLKey As LicenseKey) As Boolean
        If currentUCode = matchLKey.Key Then
            Return True
        Else
            Return False

        End If
    End Function
    ''' <summary>
    ''' Runs once before first use. If the file is missing or cannot be read, the empty License
    ''' created here stays in place.
    ''' </summary>
    Shared Sub New()
        sMachineID = RegisterDevice.MachineID()
        objLicense = New License


        ReadUserLicense()
        ' A file that already has keys keeps its stored DeviceID, so a license copied from another
        ' machine fails the device check in Registered.
        If objLicense.Keys.Count = 0 Then objLicense.DeviceID = sMachineID

    End Sub

    Shared Sub ReadUserLicense()
        Dim sr As IO.StreamReader
        Try

            Dim licFile As String = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.GetModules()(0).FullyQualifiedName) + "\" + sLicenseFileName
            Dim s As Xml.Serialization.XmlSerializer = New Xml.Serialization.XmlSerializer(GetType(License))
            sr = New System.IO.StreamReader(licFile)

            objLicense = CType(s.Deserialize(sr), License)

            debugLog.Add2Log("Done (" + objLicense.Keys.Count.ToString + ")", "Read license")
        Catch ex As Exception
            debugLog.Add2Log("Error:" + debugLog.GenerateExceptionInfo(ex), "Read license")

        Finally
            ' sr is still Nothing when the path or serializer step throws before the reader opens.
            If Not sr Is Nothing Then sr.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Returns False on any exception, but the key that Register added stays in memory for the rest
    ''' of the run.
    ''' </summary>
    Shared Function SaveUserLicense() As Boolean
        Dim sw As IO.StreamWriter
        Try
            Dim licFile As String = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.GetModules()(0).FullyQualifiedName) + "\" + sLicenseFileName
            Dim s As Xml.Serialization.XmlSerializer = New Xml.Serialization.XmlSerializer(GetType(License))
            ' Passing False overwrites the whole file with the current license instead of
            ' appending to it.
            sw = New System.IO.StreamWriter(licFile, False)

            s.Serialize(sw, objLicense)

            debugLog.Add2Log("Done (" + objLicense.Keys.Count.ToString + ")", "Update license")
            Return True
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            debugLog.Add2Log("Error:" + debugLog.GenerateExceptionInfo(ex), "Update license")
            Return False

        Finally
            If Not sw Is Nothing Then sw.Close()

        End Try
    End Function

    Public Shared ReadOnly Property MachineID() As String
        Get
            If sMachineID = "" Then
                sMachineID = RegisterDevice.MachineID()
            End If
            Return sMachineID
        End Get
    End Property

    Public Shared Property GroupHash() As String
        Get
            Return currentGroupHash
        End Get
        Set(ByVal value As String)
            ' A blank or whitespace value is ignored, so any earlier hash stays in effect.
            If Trim(value) <> String.Empty Then
                isHashSet = True
                currentGroupHash = value
            End If
        End Set
    End Property

    Public Shared ReadOnly Property UnlockCode() As String
        Get
            If currentUCode = String.Empty Then
                If isHashSet Then
                    currentUCode = CStr(RegisterDevice.GetUnlockCode(sMachineID, currentGroupHash))

                    Return currentUCode
                Else
                    Return String.Empty
                End If

            Else

                Return currentUCode
            End If
        End Get
    End Property

    ''' <summary>
    ''' The code is stored without being checked. Duplicates are allowed, and only Registered later
    ''' decides whether it matches. The argument is never changed.
    ''' </summary>
    Public Shared Function Register(ByRef userUnlockCode As String) As Boolean

        objLicense.Keys.Add(New LicenseKey(userUnlockCode, Now))

        Return SaveUserLicense()

    End Function

    ''' <summary>
    ''' Unregistered is 0, the default value of this Byte-based enum.
    ''' </summary>
    Public Enum RegisteredMode As Byte
        Unregistered
        Unknown
        Registered

    End Enum
End Class
