''' <summary>One sound source of a device, as the recorder describes it.</summary>
Public Class SoundSource
    Public id As Integer
    Public soundDeviceId As Integer
    Public deviceName As String = ""
    Public sourceName As String = ""
    Public sourceFullName As String = ""
    Public waveID As Integer
    Public componentType As Integer
    Public lineID As Integer
    Public mUXControlID As Integer
    Public muteControlID As Integer
    Public volControlID As Integer

    ''' <summary>
    ''' The index becomes id, which ToString shows after the device name when the source has no
    ''' name.
    ''' </summary>
    Public Sub New(ByVal index As Integer)
        id = index
    End Sub

    ''' <summary>The name the microphone list shows.</summary>
    Public ReadOnly Property FullName() As String
        Get
            Return sourceFullName
        End Get
    End Property

    Public Overrides Function ToString() As String
        ' An empty sourceName falls back to the device name and id, so device "Mixer" with id 3
        ' shows as "Mixer #3".
        If sourceName = "" Then Return deviceName & " #" & id
        Return sourceName
    End Function

    Public Function ToFullString() As String
        ' Writes every field on one line for logging, with soundDeviceId in parentheses after the
        ' device name.
        Return String.Format("id={0} device={1} ({2}) source={3} fullName={4} waveID={5} componentType={6} lineID={7} muxID={8} muteID={9} volID={10}",
            id, deviceName, soundDeviceId, sourceName, sourceFullName, waveID, componentType, lineID, mUXControlID, muteControlID, volControlID)
    End Function
End Class
