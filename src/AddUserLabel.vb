''' <summary>
''' A label of explanatory text. With <see cref="AutoSizeDirection"/> Vertical it keeps its width
''' and grows downwards to fit its wrapped text; by default it does not wrap.
''' </summary>
Friend Class AddUserLabel
	Inherits DevExpress.XtraEditors.LabelControl

	Private _autoSizeDirection As Tellenia.Stdlw.BetterLabelAutoSizeDirection = Tellenia.Stdlw.BetterLabelAutoSizeDirection.Default

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>How the label sizes itself to its text.</summary>
	Public Property AutoSizeDirection As Tellenia.Stdlw.BetterLabelAutoSizeDirection
		Get
			Return Me._autoSizeDirection
		End Get
		Set(ByVal value As Tellenia.Stdlw.BetterLabelAutoSizeDirection)
			Me._autoSizeDirection = value
			If value = Tellenia.Stdlw.BetterLabelAutoSizeDirection.Vertical Then
				Me.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
			Else
				Me.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Default
			End If
		End Set
	End Property

End Class
