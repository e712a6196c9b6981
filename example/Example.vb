''' <summary>
''' The libraries' example: attaches to the running game, lays out layout.ent with plugin.Plug at the
''' pistol's data, and beside it binds the angle and colour controls that neither loader places.
''' </summary>
Public Class Example
    Inherits Form

    Public Shared Sub Main()
        Dim games() As Process = Process.GetProcessesByName("haloce")
        If games.Length = 0 Then
            MsgBox("Halo is not running.", MsgBoxStyle.Critical)
            Return
        End If
        Application.Run(New Example(New MemoryStream.MemStream(games(0))))
    End Sub

    Public Sub New(ByVal ms As MemoryStream.MemStream)
        Text = "plugin example"
        ClientSize = New Size(1100, 480)
        Dim map As New HaloMap.MemoryMap(0, ms)
        ' TagsByName turns the "class;name" key into an index into TagCache, and TagOffset is
        ' already an absolute address, so the offsets below are added to it with no other base.
        Dim pistol As Integer = map.TagCache(map.TagsByName("weap;weapons\pistol\pistol")).TagOffset

        Dim layout As New Xml.XmlDocument
        layout.Load("layout.ent")
        ' The shared stream is placed at the pistol's data before LoadPlugin receives it.
        ms.Position = pistol
        Dim plug As New plugin.Plug
        plug.LoadPlugin(layout, Me, ms)

        Dim angle3d As New plugin.Angle3dGUI
        angle3d.LoadControl(pistol + &H58, ms)
        Dim angleBounds As New plugin.AngleBoundsGUI
        angleBounds.LoadControl(pistol + &H64, ms)
        Dim angle As New pluginGUI.AngleGUI
        angle.LoadControl(pistol + &H6C, ms)
        angle.enable()
        Dim angle3dGUI As New pluginGUI.Angle3dGUI
        angle3dGUI.LoadControl(pistol + &H70, ms)
        angle3dGUI.enable()
        Dim angleBoundsGUI As New pluginGUI.AngleBoundsGUI
        angleBoundsGUI.LoadControl(pistol + &H7C, ms)
        angleBoundsGUI.enable()
        Dim colorRGB As New plugin.colorByteRGB
        ' Example: pistol + &H84 makes this row edit the bytes at pistol + &H85 to &H87, and the
        ' byte at pistol + &H84 itself is skipped.
        colorRGB.LoadControl(pistol + &H84, ms)
        Dim colorRGBGUI As New pluginGUI.colorByteRGB
        colorRGBGUI.LoadControl(pistol + &H88, ms)
        ' pluginGUI.colorByteRGB.LoadControl ends by disabling its row, so enable() has to come
        ' after it.
        colorRGBGUI.enable()
        Dim color As New pluginGUI.colorByteGUI
        color.LoadControl(pistol + &H8C, ms)
        color.enable()

        Dim y As Integer = 0
        ' Rows go in a single column at x 480, each placed just below the one before by adding its
        ' height to y.
        For Each bound As Control In {angle3d, angleBounds, angle, angle3dGUI, angleBoundsGUI, colorRGB, colorRGBGUI, color}
            bound.Location = New Point(480, y)
            Controls.Add(bound)
            y += bound.Height
        Next
    End Sub
End Class
