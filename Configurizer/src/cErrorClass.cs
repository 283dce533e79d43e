using System.Runtime.InteropServices;

namespace Configurizer
{
    /// <summary>
    /// One error that the controller met, as its Errors collection lists it.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("5B2D8E46-9C13-4F7A-A0E5-2F6C8B1D3A97")]
    public class cErrorClass : _cError, cError
    {
        internal cErrorClass(int number, string source, string description)
        {
            Number = number;
            Source = source;
            Description = description;
        }

        [DispId(1610809344)]
        public virtual int Number { get; }

        [DispId(1610809345)]
        public virtual string Source { get; }

        [DispId(1610809346)]
        public virtual string Description { get; }
    }
}
