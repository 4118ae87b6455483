namespace jp.co.braravel.WeltaVioDesigner
{
	/// <summary>
	/// 色の選択（SelectedColor）。029 の UserControl_ColorSet をこのデザイナの名前で使う。
	/// </summary>
	public class UserControl_ColorSet : jp.co.braravel.CyriVioResultDesigner.UserControl_ColorSet
	{
	}
}
