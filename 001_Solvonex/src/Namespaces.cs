// Namespaces that files import with "using" but that hold no type of their own.

namespace Solvonex.Themes
{
}

namespace Solvonex.Configuration
{
}

namespace Solvonex.Events
{
}

namespace Solvonex.Classes.Themes
{
}

namespace Solvonex.Converters
{
}

namespace Solvonex.Collections
{
}

namespace Solvonex.Misc
{
}

namespace Solvonex.Drawing
{
}

namespace Solvonex.Components.Design
{
}

namespace Solvonex.Connection
{
}

namespace Solvonex.Messaging
{
}

namespace Solvonex.Methods
{
}

namespace Solvonex.Controls
{
}

namespace Solvonex.Helpers
{
}

namespace Solvonex.Classes.Theme
{
}

namespace Solvonex.Design.Converter
{
}
