Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents letölttimer As System.Windows.Forms.Timer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip3 As System.Windows.Forms.ToolTip
    Friend WithEvents talca As System.Windows.Forms.NotifyIcon
    Friend WithEvents AProgramMegnyitásaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BeállításokToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KilépésToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FigyeltFájlokToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HozzáadásToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MódosításToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ElemTörléseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MegynyitásToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MásolatokTörléseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FigyeltMappákToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HozzáadásToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MódosításToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ElemTörléseToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MegnyitásToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MásolatokTörléseToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EgyébToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MentésToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FTPHelyMegnyitásaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FájlKüldéseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FelhasználóváltásToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BeállításokToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents SzinkronizálásIndításaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SúgóToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents AProgramMegnyitásaToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents MentésToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BeállításokToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents KilépésToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents SúgóToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NévjegyToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Timer3 As Timer
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
End Class
