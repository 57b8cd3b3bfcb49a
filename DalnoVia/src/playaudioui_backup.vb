' Holds an action, its list item and its list, with no behaviour.
Imports DalnoVia.Engine.Actions

Public Class playaudioui_backup
    Public action As PlayAudio
    Public actionline As ListViewItem
    Public actionhost As ListView

End Class
