''' <summary>
''' Kinds of video system (VideoSystems.SType). 1 to 4 list their cameras in AddCameraNXWitness and
''' play video through frmViewCameraLiveNXWitness; the server sends events (api/createEvent) to 5
''' and 6. Dahua is the CGI kind (cgi-bin/configManager.cgi, cgi-bin/magicBox.cgi).
''' </summary>
Friend Enum VideoSystemTypes As Integer
    NXWitness = 1
    NXWitness11 = 2
    Dahua = 3
    Uniview = 4
    DigifortII = 5
    DigifortIII = 6
End Enum
