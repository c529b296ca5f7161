// Namespaces that files import with "using" but that hold no type of their own.

namespace Solvonex.Themes
{
}

namespace Solvonex.Configuration
{
}
