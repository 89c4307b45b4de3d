using System;
using System.Collections.Generic;
using System.IO;
using System.Text;

namespace BspScanner
{
    /// <summary>
    /// An open PC map. The index gives each tag's class, ID, file offset, size and name; br stays
    /// open on the file for the readers that follow. Structure BSPs hold no offset in the index:
    /// theirs come from the scenario's BSP block, one 68-byte entry (block offset, block size) per
    /// BSP in index order, and a block is a 16-byte header followed by the BSP's data.
    /// </summary>
    public class map
    {
        public class IndexItems
        {
            public string[] Class;
            public int[] ID, Offset, Size;
            public string[] FileName;
        }
        public BinaryReader br;
        public IndexItems index_items = new IndexItems();
        /// <summary>Index numbers of the structure BSPs, in index order.</summary>
        public List<int> Bsps = new List<int>();

        public map(string location)
        {
            br = new BinaryReader(new FileStream(location, FileMode.Open, FileAccess.Read));
            br.BaseStream.Position = 0x10;
            int indexOffset = br.ReadInt32();
            int metaStart = br.ReadInt32();
            br.BaseStream.Position = 0x2D0;
            int fileNamesOffset = br.ReadInt32();
            br.BaseStream.Position = indexOffset + 28;
            int count = br.ReadInt32();
            index_items.Class = new string[count];
            index_items.ID = new int[count];
            index_items.Offset = new int[count];
            index_items.Size = new int[count];
            index_items.FileName = new string[count];
            // The tags follow the 32-byte index header and 120 tag-class entries of 12 bytes.
            br.BaseStream.Position = indexOffset + 32 + 120 * 12;
            int secondaryMagic = 0;
            for (int i = 0; i < count; i++)
            {
                char[] tagClass = Encoding.ASCII.GetChars(br.ReadBytes(4));
                Array.Reverse(tagClass);
                index_items.Class[i] = new string(tagClass);
                index_items.ID[i] = br.ReadInt32();
                int pointer = br.ReadInt32();
                if (i == 0)
                    secondaryMagic = pointer - metaStart;
                index_items.Offset[i] = pointer - secondaryMagic;
                index_items.Size[i] = br.ReadInt32();
                if (index_items.Class[i] == "sbsp")
                    Bsps.Add(i);
            }
            br.BaseStream.Position = fileNamesOffset;
            for (int i = 0; i < count; i++)
            {
                StringBuilder name = new StringBuilder();
                for (byte b = br.ReadByte(); b != 0; b = br.ReadByte())
                    name.Append((char)b);
                index_items.FileName[i] = name.ToString();
            }
            int scenario = Array.IndexOf(index_items.Class, "scnr");
            if (scenario == -1)
                return;
            br.BaseStream.Position = index_items.Offset[scenario] + 528;
            int bspCount = br.ReadInt32();
            int bspBlocks = br.ReadInt32() - secondaryMagic;
            for (int i = 0; i < bspCount && i < Bsps.Count; i++)
            {
                br.BaseStream.Position = bspBlocks + i * 68;
                index_items.Offset[Bsps[i]] = br.ReadInt32() + 16;
                index_items.Size[Bsps[i]] = br.ReadInt32() - 16;
            }
        }

        /// <summary>The index number of the tag with this ID, or -1.</summary>
        public int findIndexNumberByID(int id)
        {
            return Array.IndexOf(index_items.ID, id);
        }
    }
}
