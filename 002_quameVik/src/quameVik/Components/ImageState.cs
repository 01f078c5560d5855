namespace quameVik.Components
{
    /// <summary>
    /// How many frames an image holds side by side, one per look of a control: normal, mouse over,
    /// pressed, disabled (in that order).
    /// </summary>
    public enum ImageState
    {
        OneState,
        TwoState,
        ThreeState,
        FourState
    }

    /// <summary>
    /// Named values for the tbIconPlaceText properties, which hold the gap in pixels between a
    /// control's icon and its text.
    /// </summary>
    public static class tbIconPlace
    {
        public const int Left = 1;
        public const int Right = 2;
    }
}
