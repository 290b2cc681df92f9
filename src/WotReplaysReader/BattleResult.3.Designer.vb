Namespace WotReplaysReader
    Partial Class BattleResult
        Inherits System.Windows.Forms.Form

        Friend WithEvents BackgroundWorker25 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BackgroundWorker26 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BackgroundWorker27 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BackgroundWorker28 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BackgroundWorker29 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BackgroundWorker30 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BackgroundWorker31 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BW_0 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BW_1 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BW_2 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BW_3 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BW_4 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BW_5 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BW_6 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BW_7 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BW_8 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BW_9 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BW_10 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BW_11 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BW_12 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BW_13 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BW_14 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BW_15 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BW_16 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BW_17 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BW_18 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BW_19 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BW_20 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BW_21 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BW_22 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BW_23 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BW_24 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BW_25 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BW_26 As System.ComponentModel.BackgroundWorker
        Friend WithEvents BW_27 As System.ComponentModel.BackgroundWorker
    End Class
End Namespace
