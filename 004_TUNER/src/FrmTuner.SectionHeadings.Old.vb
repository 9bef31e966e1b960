Imports LibDebug

Partial Public Class FrmTuner
    Inherits System.Windows.Forms.Form

    '-------------------------------------
    '-- Front panel buttons and switches
    '-------------------------------------

    '-------------------------------------------------
    '-- Directories
    '-------------------------------------------------

End Class
