' The end-of-month value the Batch window hands to the global constants editor (frmMAINBatch.GridAndGlobals.vb:106); the editor
' keeps it with the constants' settings.
Partial Class frmGlobalParameters
    Friend WithEvents JSNumericUpDownXEndOfMonth As New System.Windows.Forms.NumericUpDown() With {.Visible = False}
End Class
