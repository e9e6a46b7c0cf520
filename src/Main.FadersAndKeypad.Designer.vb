Partial Class Main
    Inherits System.Windows.Forms.Form

    Friend WithEvents MasterFader As System.Windows.Forms.PictureBox
    Friend WithEvents Fader1 As System.Windows.Forms.PictureBox
    Friend WithEvents Fader2 As System.Windows.Forms.PictureBox
    Friend WithEvents Fader3 As System.Windows.Forms.PictureBox
    Friend WithEvents Fader4 As System.Windows.Forms.PictureBox
    Friend WithEvents Fader5 As System.Windows.Forms.PictureBox
    Friend WithEvents Fader6 As System.Windows.Forms.PictureBox
    Friend WithEvents Fader7 As System.Windows.Forms.PictureBox
    Friend WithEvents Fader8 As System.Windows.Forms.PictureBox
    Friend WithEvents Fader9 As System.Windows.Forms.PictureBox
    Friend WithEvents Fader10 As System.Windows.Forms.PictureBox
    Friend WithEvents Fader11 As System.Windows.Forms.PictureBox
    Friend WithEvents Fader12 As System.Windows.Forms.PictureBox
    Friend WithEvents Fader13 As System.Windows.Forms.PictureBox
    Friend WithEvents Fader14 As System.Windows.Forms.PictureBox
    Friend WithEvents Fader15 As System.Windows.Forms.PictureBox
    Friend WithEvents StatusWindow As System.Windows.Forms.Label
    Friend WithEvents Key1 As System.Windows.Forms.Label
    Friend WithEvents Key2 As System.Windows.Forms.Label
    Friend WithEvents Key3 As System.Windows.Forms.Label
    Friend WithEvents Key4 As System.Windows.Forms.Label
    Friend WithEvents Key5 As System.Windows.Forms.Label
    Friend WithEvents Key6 As System.Windows.Forms.Label
    Friend WithEvents Key7 As System.Windows.Forms.Label
    Friend WithEvents Key8 As System.Windows.Forms.Label
    Friend WithEvents Key9 As System.Windows.Forms.Label
    Friend WithEvents Key0 As System.Windows.Forms.Label
    Friend WithEvents KeyYes As System.Windows.Forms.Label
    Friend WithEvents KeyNo As System.Windows.Forms.Label
End Class
