namespace NorleRio
{
    /// <summary>
    /// Handler signature for button click events raised with ButtonClickEventArgs.
    /// </summary>
    public delegate void ButtonClickEventHandler(object sender, ButtonClickEventArgs e);
}
