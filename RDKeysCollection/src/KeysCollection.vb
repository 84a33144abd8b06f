''' <summary>
''' A list of keys kept in the settings (SysKey_FirstKeyList). XmlSerializer reads and writes it
''' as &lt;ArrayOfKeys&gt;&lt;Keys&gt;LControlKey&lt;/Keys&gt;...&lt;/ArrayOfKeys&gt;, the form of the setting's default value.
''' </summary>
Public Class KeysCollection
    Inherits List(Of Keys)
End Class
