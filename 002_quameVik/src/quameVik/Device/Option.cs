// The namespace that RingMakerForm.4.cs imports; no file holds a type of it.
namespace quameVik.Device.Option
{
}
