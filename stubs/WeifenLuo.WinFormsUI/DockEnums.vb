' Stand-in for the enums DockState and DockAreas of WeifenLuo.WinFormsUI (DockPanel Suite 1.x).

''' <summary>Where a DockContent is shown in its DockPanel.</summary>
Public Enum DockState
    Unknown = 0
    Document
    DockRightAutoHide
End Enum

''' <summary>Where a DockContent may be docked; only document tabs are offered here.</summary>
Public Enum DockAreas
    Document = 1
End Enum
