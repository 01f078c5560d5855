/*
 * Static helpers of RingMakerForm that each perform one WinForms operation on a target passed in
 * as object. Each helper casts the target to a control type, then sets one property, attaches one
 * event handler, reads a child collection or resource, or finishes initialization and layout.
 * Helpers that take no target return a color or a resource image. None of them keeps state, so
 * they can be called in any order and act only on the arguments passed in. Because targets and
 * many values are typed object, a wrong type is caught only at run time as an
 * InvalidCastException, a null target as a NullReferenceException, and each helper carries
 * NoInlining so the JIT keeps it as a separate call.
 */
using System;
using System.Windows.Forms;
using System.Runtime.CompilerServices;
using System.Drawing;

using quameVik.Components;
using quameVik.Device;
using Microsoft.VisualBasic;
using quameVik.Android;
using System.Media;
using quameVik.AppUnion.Properties;
namespace quameVik.AppUnion
{
    public partial class RingMakerForm : tbBaseGuiForm
    {
        /// <summary>
        /// The tbButton setters below follow one pattern: cast target to tbButton, then assign one
        /// tb property. If target is another type, the cast throws before anything is assigned, so
        /// the control is never left partly changed.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonReadOnly(object target, bool value)
        {
            ((tbButton)target).tbReadOnly = value;
        }

        /// <summary>
        /// FromArgb with three components sets alpha to 255, so the color is opaque; for example
        /// (30, 144, 255) yields A=255, R=30, G=144, B=255. Any component outside 0..255 throws
        /// ArgumentException.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static Color MakeColorFromRgb(int red, int green, int blue)
        {
            return Color.FromArgb(red, green, blue);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonShowToolTip(object target, bool value)
        {
            ((tbButton)target).tbShowToolTipOnButton = value;
        }

        /// <summary>
        /// value arrives as object and is cast to string. A null value passes through and assigns
        /// null, while a non-string such as a boxed int throws InvalidCastException.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonSplit(object target, object value)
        {
            ((tbButton)target).tbSplit = (string)value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonTextAlign(object target, ContentAlignment value)
        {
            ((tbButton)target).tbTextAlign = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonTextColor(object target, Color value)
        {
            ((tbButton)target).tbTextColor = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonTextColorDisabled(object target, Color value)
        {
            ((tbButton)target).tbTextColorDisable = value;
        }

        /// <summary>
        /// The cast accepts any Font or null; any other object throws InvalidCastException before
        /// the assignment.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonToolTipFont(object target, object value)
        {
            ((tbButton)target).tbToolTipFont = (Font)value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonToolTipTextAlign(object target, ContentAlignment value)
        {
            ((tbButton)target).tbToolTipTextAlign = value;
        }

        /// <summary>
        /// This works on any Control, not only the tb types. WinForms rejects Color.Transparent
        /// with ArgumentException on controls whose style does not allow a transparent back color.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetControlBackColor(object target, Color value)
        {
            ((Control)target).BackColor = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonAdriftIconWhenHover(object target, bool value)
        {
            ((tbButton)target).tbAdriftIconWhenHover = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonAutoSizeEx(object target, bool value)
        {
            ((tbButton)target).tbAutoSizeEx = value;
        }

        /// <summary>
        /// Image setters like this one cast value to Image, so any Bitmap or Metafile is accepted
        /// and null assigns null. Anything else throws InvalidCastException.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonBackgroundImage(object target, object value)
        {
            ((tbButton)target).tbBackgroundImage = (Image)value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonIconHoldPlace(object target, bool value)
        {
            ((tbButton)target).tbIconHoldPlace = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonIconMouseLeave(object target, object value)
        {
            ((tbButton)target).tbIconMouseLeave = (Image)value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonImageMouseLeave(object target, object value)
        {
            ((tbButton)target).tbImageMouseLeave = (Image)value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonShadow(object target, bool value)
        {
            ((tbButton)target).tbShadow = value;
        }

        /// <summary>
        /// Color is a struct, so value can never be null; Color.Empty is the nearest thing to "no
        /// color" that can arrive here.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonShadowColor(object target, Color value)
        {
            ((tbButton)target).tbShadowColor = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonTextColorDown(object target, Color value)
        {
            ((tbButton)target).tbTextColorDown = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonTextColorHover(object target, Color value)
        {
            ((tbButton)target).tbTextColorHover = value;
        }

        /// <summary>
        /// A null value assigns a null tooltip string; the cast itself does not fail on null.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonToolTip(object target, object value)
        {
            ((tbButton)target).tbToolTip = (string)value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonToolTipColor(object target, Color value)
        {
            ((tbButton)target).tbToolTipColor = value;
        }

        /// <summary>
        /// value must be exactly an EventHandler; a delegate of another type with the same
        /// signature still fails the cast. Every call adds one more subscription, so passing the
        /// same handler twice makes it run twice per click.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void AddControlClickHandler(object target, object value)
        {
            ((Control)target).Click += (EventHandler)value;
        }

        /// <summary>
        /// Color.Transparent has alpha 0; see SetControlBackColor for the controls that refuse it.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static Color GetTransparentColor()
        {
            return Color.Transparent;
        }

        /// <summary>
        /// WinForms clamps Size to the control's MinimumSize and MaximumSize when those are
        /// nonzero, so the resulting size can differ from value.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetControlSize(object target, Size value)
        {
            ((Control)target).Size = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonBadgeNumberOffset(object target, Point value)
        {
            ((tbButton)target).tbBadgeNumberOffset = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonIconMore(object target, bool value)
        {
            ((tbButton)target).tbIconMore = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonIconMouseHover(object target, object value)
        {
            ((tbButton)target).tbIconMouseHover = (Image)value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonShadowOffset(object target, Point value)
        {
            ((tbButton)target).tbShadowOffset = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonShowNew(object target, bool value)
        {
            ((tbButton)target).tbShowNew = value;
        }

        /// <summary>
        /// The cast to Form accepts any Form subclass, including forms derived from tbBaseGuiForm,
        /// and also accepts null.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonBindingForm(object target, object value)
        {
            ((tbButton)target).BindingForm = (Form)value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonIconMouseDown(object target, object value)
        {
            ((tbButton)target).tbIconMouseDown = (Image)value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonTextMouseDownPlace(object target, int value)
        {
            ((tbButton)target).tbTextMouseDownPlace = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonSelectable(object target, bool value)
        {
            ((tbButton)target).Selectable = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonBackgroundImageState(object target, ImageState value)
        {
            ((tbButton)target).tbBackgroundImageState = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonIconPlaceText(object target, int value)
        {
            ((tbButton)target).tbIconPlaceText = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonReadOnlyText(object target, bool value)
        {
            ((tbButton)target).tbReadOnlyText = value;
        }

        /// <summary>
        /// A null value passes the string cast and assigns null.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonText(object target, object value)
        {
            ((tbButton)target).tbText = (string)value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonIconReadOnly(object target, object value)
        {
            ((tbButton)target).tbIconReadOnly = (Image)value;
        }

        /// <summary>
        /// Color.White is the named color with A=255 and R=G=B=255.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static Color GetWhiteColor()
        {
            return Color.White;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetControlForeColor(object target, Color value)
        {
            ((Control)target).ForeColor = value;
        }

        /// <summary>
        /// AnchorStyles is a flags enum, so combined values such as Top | Right are accepted. Each
        /// anchored edge keeps its distance to the matching edge of the parent when the parent
        /// resizes.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetControlAnchor(object target, AnchorStyles value)
        {
            ((Control)target).Anchor = value;
        }

        /// <summary>
        /// The same exact-type rule as AddControlClickHandler applies: value must be an
        /// EventHandler. The handler runs whenever the NumericUpDown's Value changes.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void AddNumericUpDownValueChangedHandler(object target, object value)
        {
            ((NumericUpDown)target).ValueChanged += (EventHandler)value;
        }

        /// <summary>
        /// Label.TextAlign is used here, so any Label subclass is accepted as target.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetLabelTextAlign(object target, ContentAlignment value)
        {
            ((Label)target).TextAlign = value;
        }

        /// <summary>
        /// This returns the target's Controls collection typed as object. That is the kind of
        /// object AddControlToCollection expects as its target.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetControlCollection(object target)
        {
            return ((Control)target).Controls;
        }

        /// <summary>
        /// target must be a Control.ControlCollection and value a Control. If value already has a
        /// parent, WinForms first removes it from that parent, so the control moves instead of
        /// appearing twice.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void AddControlToCollection(object target, object value)
        {
            ((Control.ControlCollection)target).Add((Control)value);
        }

        /// <summary>
        /// The tbPanel setters below use the same cast-then-assign pattern as the tbButton ones,
        /// with tbPanel as the required target type.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetPanelSplit(object target, object value)
        {
            ((tbPanel)target).tbSplit = (string)value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetPanelWatermark(object target, object value)
        {
            ((tbPanel)target).tbWatermark = (Image)value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetPanelWatermarkAlignment(object target, ContentAlignment value)
        {
            ((tbPanel)target).tbWatermarkAlignment = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetPanelWatermarkLocation(object target, Point value)
        {
            ((tbPanel)target).tbWatermarkLocation = value;
        }

        /// <summary>
        /// The tbLabel setters that follow cast target to tbLabel, so a plain Label fails here even
        /// though SetLabelTextAlign accepts it.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetLabelAdriftWhenHover(object target, bool value)
        {
            ((tbLabel)target).tbAdriftWhenHover = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetLabelAutoEllipsis(object target, bool value)
        {
            ((tbLabel)target).tbAutoEllipsis = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetLabelHideImage(object target, bool value)
        {
            ((tbLabel)target).tbHideImage = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetLabelIconImage(object target, object value)
        {
            ((tbLabel)target).tbIconImage = (Image)value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetLabelIconImageAlign(object target, ContentAlignment value)
        {
            ((tbLabel)target).tbIconImageAlign = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetLabelIconPlaceText(object target, int value)
        {
            ((tbLabel)target).tbIconPlaceText = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetLabelShadow(object target, bool value)
        {
            ((tbLabel)target).tbShadow = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetLabelShadowColor(object target, Color value)
        {
            ((tbLabel)target).tbShadowColor = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetLabelShadowOffset(object target, Point value)
        {
            ((tbLabel)target).tbShadowOffset = value;
        }

        /// <summary>
        /// PictureBox.SizeMode decides how the image is fitted: stretched, zoomed, centered, or
        /// drawn at its own size.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetPictureBoxSizeMode(object target, PictureBoxSizeMode value)
        {
            ((PictureBox)target).SizeMode = value;
        }

        /// <summary>
        /// Setting CheckState also updates Checked: Checked and Indeterminate both make Checked
        /// true, and Unchecked makes it false. A change raises CheckStateChanged, and also
        /// CheckedChanged when Checked flips.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetCheckBoxCheckState(object target, CheckState value)
        {
            ((CheckBox)target).CheckState = value;
        }

        /// <summary>
        /// SystemColors.ControlText follows the user's system color settings, so the returned RGB
        /// is not fixed.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static Color GetControlTextColor()
        {
            return SystemColors.ControlText;
        }

        /// <summary>
        /// This setter writes ForeColor_Checked, a tbCheckBox property, so target must be a
        /// tbCheckBox and not a plain CheckBox.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetCheckBoxForeColorChecked(object target, Color value)
        {
            ((tbCheckBox)target).ForeColor_Checked = value;
        }

        /// <summary>
        /// The tbCheckBox setters that follow share the cast-then-assign pattern; a plain CheckBox
        /// target throws InvalidCastException.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetCheckBoxAdriftIconWhenHover(object target, bool value)
        {
            ((tbCheckBox)target).tbAdriftIconWhenHover = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetCheckBoxAutoSize(object target, bool value)
        {
            ((tbCheckBox)target).tbAutoSize = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetCheckBoxIconCheckedMouseDown(object target, object value)
        {
            ((tbCheckBox)target).tbIconCheckedMouseDown = (Image)value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetCheckBoxIconCheckedMouseHover(object target, object value)
        {
            ((tbCheckBox)target).tbIconCheckedMouseHover = (Image)value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetCheckBoxIconCheckedMouseLeave(object target, object value)
        {
            ((tbCheckBox)target).tbIconCheckedMouseLeave = (Image)value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetCheckBoxIconCheckedState(object target, ImageState value)
        {
            ((tbCheckBox)target).tbIconCheckedState = value;
        }

        /// <summary>
        /// ResourceManager.GetObject looks up the name using the current UI culture. An unknown
        /// name returns null, a null name throws ArgumentNullException, and a non-string value
        /// fails the cast.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetResourceObject(object target, object value)
        {
            return ((System.Resources.ResourceManager)target).GetObject((string)value);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetCheckBoxIconIndeterminateMouseHover(object target, object value)
        {
            ((tbCheckBox)target).tbIconIndeterminateMouseHover = (Image)value;
        }

        /// <summary>
        /// Image-typed tbCheckBox setters like this one accept null, which assigns null, and throw
        /// for any object that is not an Image.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetCheckBoxIconUnChecked(object target, object value)
        {
            ((tbCheckBox)target).tbIconUnChecked = (Image)value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetCheckBoxIconUnCheckedMouseDown(object target, object value)
        {
            ((tbCheckBox)target).tbIconUnCheckedMouseDown = (Image)value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetCheckBoxImageCheckedMouseDown(object target, object value)
        {
            ((tbCheckBox)target).tbImageCheckedMouseDown = (Image)value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetCheckBoxImageUnCheckedMouseHover(object target, object value)
        {
            ((tbCheckBox)target).tbImageUnCheckedMouseHover = (Image)value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetCheckBoxReadOnly(object target, bool value)
        {
            ((tbCheckBox)target).tbReadOnly = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetCheckBoxShadow(object target, bool value)
        {
            ((tbCheckBox)target).tbShadow = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetCheckBoxShadowColor(object target, Color value)
        {
            ((tbCheckBox)target).tbShadowColor = value;
        }

        /// <summary>
        /// value is cast to string, so null is allowed and a non-string throws
        /// InvalidCastException.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetCheckBoxSplit(object target, object value)
        {
            ((tbCheckBox)target).tbSplit = (string)value;
        }

        /// <summary>
        /// The resource is returned typed as object. Callers must cast it, for example by passing
        /// it to one of the Image setters above.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetNavigationPanelBackground()
        {
            return Properties.Resources.pnl_bg_navigation;
        }

        /// <summary>
        /// As with GetNavigationPanelBackground, the result is typed object and must be cast before
        /// use as an image.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetWhiteButtonImage()
        {
            return Properties.Resources.u_btn_4_white;
        }

        /// <summary>
        /// value must be exactly a tbRingPanel.TimeChanged delegate; an EventHandler or other
        /// delegate type throws InvalidCastException. Repeated calls add repeated subscriptions.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void AddRingPanelTimeChangeHandler(object target, object value)
        {
            ((tbRingPanel)target).TimeChange += (tbRingPanel.TimeChanged)value;
        }

        /// <summary>
        /// This returns the same Controls collection as GetControlCollection, since both read
        /// Control.Controls from the cast target.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetControlChildren(object target)
        {
            return ((Control)target).Controls;
        }

        /// <summary>
        /// If the control is currently smaller than value in either dimension, WinForms enlarges it
        /// to meet the new minimum.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetControlMinimumSize(object target, Size value)
        {
            ((Control)target).MinimumSize = value;
        }

        /// <summary>
        /// StartPosition matters only when the form is first shown; setting it on a form that is
        /// already visible does not move it.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetFormStartPosition(object target, FormStartPosition value)
        {
            ((Form)target).StartPosition = value;
        }

        /// <summary>
        /// The result is typed object, like the other resource getters, so callers must cast it
        /// before drawing or assigning it.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetFormStateBackground()
        {
            return Properties.Resources.frm_bg_state;
        }

        /// <summary>
        /// The target is cast to tbBaseGuiForm, the same base type RingMakerForm derives from, so a
        /// plain Form throws InvalidCastException.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetFormShowTitle(object target, bool value)
        {
            ((tbBaseGuiForm)target).tbShowTitleOnForm = value;
        }

        /// <summary>
        /// EndInit is the closing half of a BeginInit/EndInit pair on ISupportInitialize. A target
        /// that does not implement the interface throws InvalidCastException.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void EndInitialize(object target)
        {
            ((System.ComponentModel.ISupportInitialize)target).EndInit();
        }

        /// <summary>
        /// ResumeLayout(true) re-enables layout and immediately runs any layout that was deferred
        /// while it was suspended; false only re-enables it.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void ResumeControlLayout(object target, bool value)
        {
            ((Control)target).ResumeLayout(value);
        }

        /// <summary>
        /// This forces a layout pass now, placing child controls according to their Dock and Anchor
        /// settings.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void PerformControlLayout(object target)
        {
            ((Control)target).PerformLayout();
        }

        /// <summary>
        /// Private delegate types can be named only inside RingMakerForm. This one fits a method
        /// taking a bool and a string and returning nothing.
        /// </summary>
        private delegate void SetControlsBusyHandler(bool busy, string text);

        /// <summary>
        /// This delegate type fits a method that takes one string and returns nothing.
        /// </summary>
        private delegate void ImportMusicFileHandler(string filePath);

        /// <summary>
        /// This delegate type and the next have the same shape, a single bool and no return value.
        /// They are still distinct types, so an instance of one cannot be cast to the other.
        /// </summary>
        private delegate void FlagChangedHandler(bool flag);

        private delegate void StateChangedHandler(bool state);
    }
}
