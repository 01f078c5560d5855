/*
 * Derives from a base type and makes one parameterless static call when constructed.
 */
using WjG4FHEB7IJe2Qt6dGn;

namespace App.Startup
{
    class Bootstrap : v.FM0TWhbRgJiXcIS4l6R
    {
        public Bootstrap()
        {
            er.ovgKpAHzgSgEp();
        }
    }
}
