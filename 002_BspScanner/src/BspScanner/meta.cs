using System.IO;

namespace BspScanner
{
    /// <summary>
    /// One tag's data: Offset is its file offset in the map, and ms holds its Size bytes.
    /// </summary>
    public class meta
    {
        public int Offset, Size;
        public MemoryStream ms;

        public meta(map Map, int index)
        {
            Offset = Map.index_items.Offset[index];
            Size = Map.index_items.Size[index];
            Map.br.BaseStream.Position = Offset;
            ms = new MemoryStream(Map.br.ReadBytes(Size));
        }
    }
}
