using System;
using System.IO;
using System.Text;

namespace BspScannerTests
{
    /// <summary>
    /// Writes a small map in the PC map layout: header, index (scnr, sbsp, bitm, shad), names, the
    /// scenario's BSP block, and one BSP block whose data holds five non-empty reflexives and an ID
    /// list, laid out as Bsp and Structure read them.
    /// </summary>
    public static class TestMap
    {
        public const int IndexOffset = 0x800, MetaStart = 0x1000, NamesOffset = 0xE00, BlockOffset = 0x2000;
        public const int SecondaryMagic = 0x10000000, BspMagic = 0x40000;
        public const int BitmapId = unchecked((int)0xE1740002), ShaderId = unchecked((int)0xE1750003), UnknownId = 0x12345678;
        /// <summary>Offsets in the BSP's data of each pointer, and of the block it points to.</summary>
        public static readonly int[][] Pointers = { new[] { 16, 572 }, new[] { 24, 592 }, new[] { 160, 660 }, new[] { 796, 836 }, new[] { 332, 876 }, new[] { 340, 896 } };
        public const int BspSize = 916;

        public static byte[] BspData()
        {
            byte[] data = new byte[BspSize];
            // Collision Materials, Collision Bsp, Bsp Model 1, Unknown 328 and Unknown 336: one chunk
            // each; the Bsp Model 1 chunk lists three IDs.
            foreach (int count in new[] { 12, 20, 156, 328, 336 })
                Put(data, count, 1);
            Put(data, 660 + 132, 3);
            foreach (int[] pointer in Pointers)
                Put(data, pointer[0], BspMagic + pointer[1]);
            // A value in the pointer range with no count before it, which is not a pointer.
            Put(data, 0, BspMagic + 8);
            // Bsp.scanIds reads each ID 16 bytes past where the list's pointer says.
            int[] ids = { BitmapId, UnknownId, ShaderId };
            for (int j = 0; j < ids.Length; j++)
                Put(data, 836 + 16 + j * 8 + 4, ids[j]);
            return data;
        }

        public static string Write()
        {
            byte[] map = new byte[BlockOffset + 16 + BspSize];
            Put(map, 0x10, IndexOffset);
            Put(map, 0x14, MetaStart);
            Put(map, 0x2D0, NamesOffset);
            Put(map, IndexOffset + 28, 4);
            int tags = IndexOffset + 32 + 120 * 12;
            Tag(map, tags, "scnr", unchecked((int)0xE1720000), MetaStart, 612);
            Tag(map, tags + 16, "sbsp", unchecked((int)0xE1730001), 0, 0);
            Tag(map, tags + 32, "bitm", BitmapId, MetaStart + 0x300, 16);
            Tag(map, tags + 48, "shad", ShaderId, MetaStart + 0x310, 16);
            Encoding.ASCII.GetBytes("scenarios\\test\0structure\\test_bsp\0bitmaps\\rock\0shaders\\rock\0").CopyTo(map, NamesOffset);
            Put(map, MetaStart + 528, 1);
            Put(map, MetaStart + 532, MetaStart + 544 + SecondaryMagic);
            Put(map, MetaStart + 544, BlockOffset);
            Put(map, MetaStart + 548, BspSize + 16);
            BspData().CopyTo(map, BlockOffset + 16);
            string location = Path.GetTempFileName();
            File.WriteAllBytes(location, map);
            return location;
        }

        private static void Tag(byte[] map, int at, string tagClass, int id, int offset, int size)
        {
            char[] reversed = tagClass.ToCharArray();
            Array.Reverse(reversed);
            Encoding.ASCII.GetBytes(reversed).CopyTo(map, at);
            Put(map, at + 4, id);
            Put(map, at + 8, offset == 0 ? 0 : offset + SecondaryMagic);
            Put(map, at + 12, size);
        }

        public static void Put(byte[] data, int at, int value)
        {
            BitConverter.GetBytes(value).CopyTo(data, at);
        }
    }
}
