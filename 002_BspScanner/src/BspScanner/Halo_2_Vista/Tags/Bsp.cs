/*
 * Collects the tags a structure references as "[class]name" strings in ID. The constructor sets
 * BspMagic to the int at the meta's Offset + 16 minus 572, and scanIds subtracts BspMagic from
 * every pointer it follows. It follows them in this order: the count/pointer pair at Offset + 156,
 * then the pair at +132 in each 176-byte chunk, then the ID at +4 of each 8-byte entry. Both use
 * the map's own reader, so they move its position. IDs that findIndexNumberByID cannot find (-1)
 * are skipped.
 */
using System.Collections.Generic;
using System.IO;

namespace BspScanner.Halo_2_Vista.Tags
{
    public class Bsp
    {
        public BinaryReader br;
        public map hmap;
        public meta hbsp;
        public int BspMagic;
        public List<string> ID;
        public Bsp(meta bsp, map Map)
        {
            br = Map.br;
            hmap = Map;
            hbsp = bsp;
            Map.br.BaseStream.Position = (bsp.Offset + 16);
            BspMagic = Map.br.ReadInt32() - 572;
        }
        public void scanIds()
        {
            ID = new List<string>();
            br.BaseStream.Position = (hbsp.Offset+156);
            int bspCount = hmap.br.ReadInt32();
            int bspOffset = (hmap.br.ReadInt32() - BspMagic);
            for (int i=0;i<bspCount;i++)
            {
            br.BaseStream.Position = (hbsp.Offset+bspOffset + (i*176) +132);
            int IDCount = hmap.br.ReadInt32();
            int IDOffset = (hmap.br.ReadInt32()-BspMagic +16);
                for(int j = 0;j < IDCount;j++)
                {
                br.BaseStream.Position = (hbsp.Offset+IDOffset +(j*8) + 4);
                int index = hmap.findIndexNumberByID(br.ReadInt32());
                if (index != -1)
                {
                    string name = "[" + hmap.index_items.Class[index] + "]" + hmap.index_items.FileName[index];
                    ID.Add(name);
                }

                }
            }
        }
    }
}
