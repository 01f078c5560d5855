// The namespace that RingMakerForm.Helpers.cs imports; no file holds a type of it.
namespace quameVik.Device.Option
{
}
