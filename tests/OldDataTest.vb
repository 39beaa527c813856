''' <summary>
''' Writes a settings file marked as data version 1.0 into a new data folder and reloads the
''' configuration from it. It then checks that the program upgrades the data to version 1.42 while
''' keeping the old button, its font, color and picture, and the abbreviation.
''' </summary>
<Collection("program")>
Public Class OldDataTest
    <Fact>
    Public Sub AVersion1_0FileIsUpgradedKeepingButtonsAbbreviationsAndPictures()
        freshStart()
        Dim folder As String = newDataFolder()
        Dim picture As String = IO.Path.Combine(folder, "dot.png")
        IO.Directory.CreateDirectory(IO.Path.Combine(folder, "JTalk"))
        writePicture(picture)
        Dim font As New Font("Serif", 14)
        ' The button at row 0, column 1 of Home stores its font and color in util's serialized
        ' forms, and its picture as the full path to the PNG written above.
        IO.File.WriteAllText(IO.Path.Combine(folder, "JTalk", "JTalk.xml"),
            "<userConfig xmlns=""http://tempuri.org/userConfig.xsd"">" &
            "<configuration><key>DBVersion</key><value>1.0</value></configuration>" &
            "<page><title>Home</title><rowcount>4</rowcount><columncount>4</columncount></page>" &
            "<abbreviation><shortform>ty</shortform><longform>thank you</longform><caseSensitive>false</caseSensitive></abbreviation>" &
            "<button><page>Home</page><rownum>0</rownum><colnum>1</colnum><text>Thanks</text><command>Speak</command><navigation /><speech>ty</speech>" &
            "<font>" & util.serializeFont(font) & "</font><color>" & util.serializeColor(Color.Green) & "</color><Image>" & picture & "</Image></button>" &
            "</userConfig>")
        ui(Sub()
               Call New clConfig().reload()
               Assert.Equal("1.42", New clGlobalOption().DBVersion)
               Dim b As clButtonInfo = cell("Home", 0, 1)
               Assert.Equal({"Thanks", "ty"}, {b.text, b.speech})
               Assert.Equal({font.Name, "14"}, {b.font.Name, b.font.Size.ToString()})
               Assert.Equal(Color.Green.ToArgb(), b.color.ToArgb())
               Assert.True(IO.File.Exists(b.image))
               ' The old abbreviation comes back under the Default engine.
               Assert.Equal({"ty"}, clAbbreviation.abbreviations("Default"))
           End Sub)
    End Sub
End Class
