/*
 * Parses one structure tag's meta, held in a MemoryStream, into a tree of count/pointer pairs and
 * writes it back out rebased to a new magic. Load_H2V_Structure reads a fixed table of top-level
 * pairs, each translated to an offset in the meta by subtracting magic, and some pairs inside the
 * first chunk of their parent. Load_H2V_Raw_Data and Extract both read the resulting reflexives
 * list, so Load_H2V_Structure must run first. Extract writes the meta after a 16-byte header,
 * rewrites every non-empty pointer, and writes an XML listing of the same pairs beside it.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.IO;
using System.Xml;

namespace projLite
{
    public class Structure
    {
        /// <summary>
        /// Selects what br reads: the map file at map_location or the in-memory meta.
        /// </summary>
        public enum Read
        {
            map, memory
        }
        /// <summary>
        /// One count/pointer pair: offset is where the count sits, the pointer follows 4 bytes
        /// later, and translation is that pointer minus magic.
        /// </summary>
        public class Reflexive
        {
            public List<Reflexive> nested_reflexives;
            public string name;
            public int offset, translation, chunk_count, chunk_size;
            /// <summary>
            /// Example: a count of 3 and a pointer of 5000 read with magic 4000 give chunk_count 3
            /// and translation 1000, the chunks' start in the stream br reads. An offset at or past
            /// the stream's end leaves both fields 0, so later checks treat the pair as empty.
            /// </summary>
            public Reflexive(ref BinaryReader br, int Offset, int size, int magic, string Name)
            {
                offset = Offset;
                chunk_size = size;
                name = Name;
                br.BaseStream.Position = offset;
                if (offset < br.BaseStream.Length)
                {
                    chunk_count = br.ReadInt32();
                    if (chunk_count != 0)
                        translation = br.ReadInt32() - magic;
                    else
                        translation = 0;
                }
            }
        }
        /// <summary>
        /// Every load step seeks br to absolute positions, which are meta offsets only while br
        /// reads ms.
        /// </summary>
        public MemoryStream ms; public BinaryReader br;
        public string map_location;
        public List<Reflexive> reflexives;
        public List<Raw_Data> raw_data;
        /// <summary>
        /// Subtracted from every pointer while loading; Extract records this value, not the new
        /// one, in the XML.
        /// </summary>
        public int magic;
        public string name;
        /// <summary>
        /// Starts in memory mode; nothing is parsed until Load_H2V_Structure is called.
        /// </summary>
        public Structure(string location, MemoryStream meta, int sbsp_magic, string sbspName)
        {
            ms = meta;
            map_location = location;
            Read_Mode(Read.memory);
            magic = sbsp_magic;
            name = sbspName;
        }
        public void Read_Mode(Read mode)
        {
            switch (mode)
            {
                case Read.map:
                    // FileMode.Open throws if map_location does not exist. After this switch,
                    // positions refer to the map file rather than the meta.
                    br = new BinaryReader(new FileStream(map_location, FileMode.Open));
                    break;
                case Read.memory:
                    br = new BinaryReader(ms);
                    break;
            }
        }
        #region Load Structures
        /// <summary>
        /// Replaces reflexives on each call. The order of the Add calls fixes the list indexes, and
        /// Load_H2V_Raw_Data depends on index 10.
        /// </summary>
        public void Load_H2V_Structure()
        {
            reflexives = new List<Reflexive>();
            // Top-level pairs sit 8 bytes apart (count, then pointer). The size argument is only
            // stored as chunk_size for the XML and is not used for reading.
            Reflexive reflexive = new Reflexive(ref br, 12, 20, magic, "Collision Materials");
            reflexives.Add(reflexive);
            reflexive = new Reflexive(ref br, 20, 68, magic, "Collision Bsp");
            reflexives.Add(reflexive);
            // Nested entries are read from the parent's first chunk, at translation plus the field
            // offset, and skipped when the parent is empty, as for Weather Polyhedral below.
            Reflexive nested_reflexive;
            // A parent whose count is 0, or whose pointer equals magic, has translation 0. It gets
            // no nested list, so its nested_reflexives stays null.
            if (reflexive.translation != 0)
            {
                reflexive.nested_reflexives = new List<Reflexive>();
                nested_reflexive = new Reflexive(ref br, reflexive.translation, 8, magic, "Nested Reflex");
                reflexive.nested_reflexives.Add(nested_reflexive);
                nested_reflexive = new Reflexive(ref br, reflexive.translation + 8, 16, magic, "Nested Reflex");
                reflexive.nested_reflexives.Add(nested_reflexive);
                nested_reflexive = new Reflexive(ref br, reflexive.translation + 16, 4, magic, "Nested Reflex");
                reflexive.nested_reflexives.Add(nested_reflexive);
                nested_reflexive = new Reflexive(ref br, reflexive.translation + 24, 4, magic, "Nested Reflex");
                reflexive.nested_reflexives.Add(nested_reflexive);
                nested_reflexive = new Reflexive(ref br, reflexive.translation + 32, 16, magic, "Nested Reflex");
                reflexive.nested_reflexives.Add(nested_reflexive);
                nested_reflexive = new Reflexive(ref br, reflexive.translation + 40, 8, magic, "Nested Reflex");
                reflexive.nested_reflexives.Add(nested_reflexive);
                nested_reflexive = new Reflexive(ref br, reflexive.translation + 48, 12, magic, "Nested Reflex");
                reflexive.nested_reflexives.Add(nested_reflexive);
                nested_reflexive = new Reflexive(ref br, reflexive.translation + 56, 16, magic, "Nested Reflex");
                reflexive.nested_reflexives.Add(nested_reflexive);
            }
            reflexive = new Reflexive(ref br, 44, 8, magic, "Leaves");
            reflexives.Add(reflexive);
            reflexive = new Reflexive(ref br, 76, 8, magic, "Leaf Surfaces");
            reflexives.Add(reflexive);
            // With a chunk size of 1, the count of this pair equals its byte length.
            reflexive = new Reflexive(ref br, 84, 1, magic, "PVS Data");
            reflexives.Add(reflexive);
            reflexive = new Reflexive(ref br, 92, 36, magic, "Cluster Portals");
            reflexives.Add(reflexive);
            if (reflexive.translation != 0)
            {
                reflexive.nested_reflexives = new List<Reflexive>();
                nested_reflexive = new Reflexive(ref br, reflexive.translation + 28, 12, magic, "Nested Reflex");
                reflexive.nested_reflexives.Add(nested_reflexive);
            }
            reflexive = new Reflexive(ref br, 100, 24, magic, "Environment Stuff");
            reflexives.Add(reflexive);
            reflexive = new Reflexive(ref br, 132, 120, magic, "Weather Pallete");
            reflexives.Add(reflexive);
            reflexive = new Reflexive(ref br, 140, 24, magic, "Weather Polyhedral");
            reflexives.Add(reflexive);
            if (reflexive.translation != 0)
            {
                reflexive.nested_reflexives = new List<Reflexive>();
                nested_reflexive = new Reflexive(ref br, reflexive.translation + 16, 12, magic, "Nested Reflex");
                reflexive.nested_reflexives.Add(nested_reflexive);
            }
            reflexive = new Reflexive(ref br, 148, 36, magic, "Sound Data");
            reflexives.Add(reflexive);
            // This is reflexives[10], which Load_H2V_Raw_Data walks with the same 176-byte stride.
            reflexive = new Reflexive(ref br, 156, 176, magic, "Bsp Model 1");
            reflexives.Add(reflexive);
            if (reflexive.translation != 0)
            {
                reflexive.nested_reflexives = new List<Reflexive>();
                nested_reflexive = new Reflexive(ref br, reflexive.translation + 56, 16, magic, "Nested Reflex");
                reflexive.nested_reflexives.Add(nested_reflexive);
                // The pair at chunk offset 132, with 8-byte entries, is the one Bsp.scanIds reads
                // tag IDs from.
                nested_reflexive = new Reflexive(ref br, reflexive.translation + 132, 8, magic, "Nested Reflex");
                reflexive.nested_reflexives.Add(nested_reflexive);
                nested_reflexive = new Reflexive(ref br, reflexive.translation + 140, 8, magic, "Nested Reflex");
                reflexive.nested_reflexives.Add(nested_reflexive);
            }
            reflexive = new Reflexive(ref br, 164, 32, magic, "Bsp Textures");
            reflexives.Add(reflexive);
            reflexive = new Reflexive(ref br, 172, 2, magic, "Unknown 172");
            reflexives.Add(reflexive);
            reflexive = new Reflexive(ref br, 196, 116, magic, "Unknown 196");
            reflexives.Add(reflexive);
            if (reflexive.translation != 0)
            {
                reflexive.nested_reflexives = new List<Reflexive>();
                nested_reflexive = new Reflexive(ref br, reflexive.translation, 8, magic, "Nested Reflex");
                reflexive.nested_reflexives.Add(nested_reflexive);
                nested_reflexive = new Reflexive(ref br, reflexive.translation + 8, 16, magic, "Nested Reflex");
                reflexive.nested_reflexives.Add(nested_reflexive);
                nested_reflexive = new Reflexive(ref br, reflexive.translation + 16, 4, magic, "Nested Reflex");
                reflexive.nested_reflexives.Add(nested_reflexive);
                nested_reflexive = new Reflexive(ref br, reflexive.translation + 24, 20, magic, "Nested Reflex");
                reflexive.nested_reflexives.Add(nested_reflexive);
                nested_reflexive = new Reflexive(ref br, reflexive.translation + 40, 12, magic, "Nested Reflex");
                reflexive.nested_reflexives.Add(nested_reflexive);
                nested_reflexive = new Reflexive(ref br, reflexive.translation + 48, 28, magic, "Nested Reflex");
                reflexive.nested_reflexives.Add(nested_reflexive);
                // Only this field goes a level deeper. Its child is read at the nested pair's
                // translation + 12, without checking that pair's count. Extract and the XML only
                // walk reflexives and their direct nested_reflexives, so this level is neither
                // rewritten nor listed.
                nested_reflexive.nested_reflexives = new List<Reflexive>();
                Reflexive new_nested_reflexive = new Reflexive(ref br, nested_reflexive.translation + 12, 16, magic, "Level 2 Nested Reflex");
                nested_reflexive.nested_reflexives.Add(new_nested_reflexive);
                nested_reflexive = new Reflexive(ref br, reflexive.translation + 56, 20, magic, "Nested Reflex");
                reflexive.nested_reflexives.Add(nested_reflexive);
                nested_reflexive = new Reflexive(ref br, reflexive.translation + 64, 4, magic, "Nested Reflex");
                reflexive.nested_reflexives.Add(nested_reflexive);
            }
            reflexive = new Reflexive(ref br, 212, 100, magic, "Looping Sounds");
            reflexives.Add(reflexive);
            reflexive = new Reflexive(ref br, 220, 72, magic, "Sound Environments");
            reflexives.Add(reflexive);
            reflexive = new Reflexive(ref br, 236, 60, magic, "Lens Flares");
            reflexives.Add(reflexive);
            reflexive = new Reflexive(ref br, 244, 16, magic, "Unknown 244");
            reflexives.Add(reflexive);
            reflexive = new Reflexive(ref br, 252, 20, magic, "Unknown 252");
            reflexives.Add(reflexive);
            reflexive = new Reflexive(ref br, 260, 104, magic, "Unknown 260(scenery buffers?)");
            reflexives.Add(reflexive);
            // Meta offsets not in this table, such as those between 344 and 464, are never read,
            // so Extract copies their words unchanged.
            reflexive = new Reflexive(ref br, 312, 200, magic, "Bsp Permutations");
            reflexives.Add(reflexive);
            reflexive = new Reflexive(ref br, 320, 88, magic, "Bsp Scenery Placement");
            reflexives.Add(reflexive);
            reflexive = new Reflexive(ref br, 328, 20, magic, "Unknown 328");
            reflexives.Add(reflexive);
            if (reflexive.translation != 0)
            {
                reflexive.nested_reflexives = new List<Reflexive>();
                nested_reflexive = new Reflexive(ref br, reflexive.translation + 12, 4, magic, "Nested Reflex");
                reflexive.nested_reflexives.Add(nested_reflexive);
            }
            reflexive = new Reflexive(ref br, 336, 20, magic, "Unknown 336");
            reflexives.Add(reflexive);
            if (reflexive.translation != 0)
            {
                reflexive.nested_reflexives = new List<Reflexive>();
                nested_reflexive = new Reflexive(ref br, reflexive.translation + 12, 4, magic, "Nested Reflex");
                reflexive.nested_reflexives.Add(nested_reflexive);
            }
            reflexive = new Reflexive(ref br, 344, 20, magic, "Unknown 344");
            reflexives.Add(reflexive);
            reflexive = new Reflexive(ref br, 464, 88, magic, "Unknown 464");
            reflexives.Add(reflexive);
            if (reflexive.translation != 0)
            {
                reflexive.nested_reflexives = new List<Reflexive>();
                nested_reflexive = new Reflexive(ref br, reflexive.translation + 64, 84, magic, "Nested Reflex");
                reflexive.nested_reflexives.Add(nested_reflexive);
            }
            reflexive = new Reflexive(ref br, 480, 1, magic, "Unknown 480");
            reflexives.Add(reflexive);
            reflexive = new Reflexive(ref br, 524, 32, magic, "Unknown 524");
            reflexives.Add(reflexive);
            reflexive = new Reflexive(ref br, 532, 32, magic, "Water");
            reflexives.Add(reflexive);
            if (reflexive.translation != 0)
            {
                reflexive.nested_reflexives = new List<Reflexive>();
                nested_reflexive = new Reflexive(ref br, reflexive.translation + 32, 16, magic, "Resource Info");
                reflexive.nested_reflexives.Add(nested_reflexive);
            }
            reflexive = new Reflexive(ref br, 540, 16, magic, "Unknown 540");
            reflexives.Add(reflexive);
            reflexive = new Reflexive(ref br, 548, 52, magic, "Unknown 548");
            reflexives.Add(reflexive);
            reflexive = new Reflexive(ref br, 556, 92, magic, "Unknown 556");
            reflexives.Add(reflexive);
            reflexive = new Reflexive(ref br, 564, 48, magic, "Bsp Model 4");
            reflexives.Add(reflexive);
            if (reflexive.translation != 0)
            {
                reflexive.nested_reflexives = new List<Reflexive>();
                nested_reflexive = new Reflexive(ref br, reflexive.translation + 16, 44, magic, "Resource Info");
                reflexive.nested_reflexives.Add(nested_reflexive);
                nested_reflexive = new Reflexive(ref br, reflexive.translation + 24, 24, magic, "Resource Info");
                reflexive.nested_reflexives.Add(nested_reflexive);
                nested_reflexive = new Reflexive(ref br, reflexive.translation + 32, 24, magic, "Resource Info");
                reflexive.nested_reflexives.Add(nested_reflexive);
            }
        }
        #endregion
        #region LoadRawData
        /// <summary>
        /// Each chunk of Bsp Model 1 begins with an offset and a size. One Raw_Data is built per
        /// chunk, and nothing is read into memory yet.
        /// </summary>
        public void Load_H2V_Raw_Data()
        {
            raw_data = new List<Raw_Data>();
            Raw_Data raw;
            Reflexive r = reflexives[10];
            for (int i = 0; i < r.chunk_count; i++)
            {
                br.BaseStream.Position = r.translation + (i * 176);
                // C# evaluates arguments left to right, so the first ReadInt32 is the offset and
                // the second is the size. Position - 8 is the chunk's start. Example: translation
                // 1000 and i = 2 read at 1352, so pointer is 1352.
                raw = new Raw_Data(br.ReadInt32(), br.ReadInt32(), (int)br.BaseStream.Position - 8);
                raw_data.Add(raw);
            }
            // Leaves br reading the meta stream, whichever mode it was in before the call.
            Read_Mode(Read.memory);
        }
        #endregion
        #region Extract
        /// <summary>
        /// Example: Leaves sits at 44 with translation 2000; with newMagic N, the int at 16 + 44 +
        /// 4 = 64 becomes N + 2016. Empty pairs keep the bytes copied from ms.
        /// </summary>
        public void Extract(string location, int newMagic)
        {
            FileStream fs = new FileStream(location, FileMode.Create);
            BinaryWriter bw = new BinaryWriter(fs);
            // The 16-byte header shifts every meta offset by 16, which is why each position and
            // written pointer below adds 16.
            bw.Write(new byte[16]);
            bw.Write(ms.ToArray());
            foreach (Reflexive r in reflexives)
            {
                if (r.chunk_count != 0)
                {
                    // The pointer lies 4 bytes after the count at r.offset.
                    bw.BaseStream.Position = (16 + r.offset) + 4;
                    bw.Write(16 + r.translation + newMagic);
                    for (int i = 0; i < r.chunk_count; i++)
                    {
                        // Nested pairs are rewritten only under non-empty parents. Their offsets
                        // are fixed positions in the first chunk, so each pass of the chunk loop
                        // writes the same positions.
                        if (r.nested_reflexives != null)
                        {
                            foreach (Reflexive nested_r in r.nested_reflexives)
                            {
                                if (nested_r.chunk_count != 0)
                                {
                                    bw.BaseStream.Position = (16 + nested_r.offset) + 4;
                                    bw.Write(16 + nested_r.translation + newMagic);
                                }
                            }
                        }
                    }
                }
            }
            fs.Close();
            bw.Close();
            // The XML goes next to the binary as location + ".xml". Its offsets and translations
            // add 16 so they match the file just written.
            XmlTextWriter Xwriter = new XmlTextWriter(location + ".xml", System.Text.Encoding.Default);
            Xwriter.Formatting = Formatting.Indented;
            Xwriter.WriteStartElement("Meta");
            Xwriter.WriteAttributeString("TagType", "sbsp");
            Xwriter.WriteAttributeString("TagName", name);
            Xwriter.WriteAttributeString("Offset", "0");
            // This is the length of the stream br reads; in memory mode that is the meta without
            // the 16-byte header.
            Xwriter.WriteAttributeString("Size", br.BaseStream.Length.ToString());
            Xwriter.WriteAttributeString("Magic", magic.ToString());
            Xwriter.WriteAttributeString("Parsed", "true");
            Xwriter.WriteAttributeString("Date", DateTime.Today.ToShortDateString());
            Xwriter.WriteAttributeString("Time", DateTime.Now.ToShortTimeString());
            Xwriter.WriteAttributeString("EntityVersion", "0.1");
            Xwriter.WriteAttributeString("Padding", "0");
            // Top-level pairs are listed first, and only those with a nonzero count.
            foreach (Reflexive r in reflexives)
            {
                if (r.chunk_count != 0)
                {
                    Xwriter.WriteStartElement("Reflexive");
                    Xwriter.WriteAttributeString("Description", r.name);
                    int tempoffset = 16 + r.offset;
                    Xwriter.WriteAttributeString("Offset", tempoffset.ToString());
                    Xwriter.WriteAttributeString("ChunkCount", r.chunk_count.ToString());
                    Xwriter.WriteAttributeString("ChunkSize", r.chunk_size.ToString());
                    tempoffset = 16 + r.translation;
                    Xwriter.WriteAttributeString("Translation", tempoffset.ToString());
                    Xwriter.WriteAttributeString("PointsToTagType", "sbsp");
                    Xwriter.WriteAttributeString("PointsToTagName", name);
                    Xwriter.WriteAttributeString("TagType", "sbsp");
                    Xwriter.WriteAttributeString("TagName", name);
                    Xwriter.WriteEndElement();
                }
            }
            // Nested pairs follow, each naming its parent in a Parent attribute.
            foreach (Reflexive r in reflexives)
            {
                if (r.nested_reflexives != null)
                {

                    foreach (Reflexive nr in r.nested_reflexives)
                    {
                        if (nr.chunk_count != 0)
                        {
                            Xwriter.WriteStartElement("Reflexive");
                            Xwriter.WriteAttributeString("Description", nr.name);
                            int tempoffset = 16 + nr.offset;
                            Xwriter.WriteAttributeString("Offset", tempoffset.ToString());
                            Xwriter.WriteAttributeString("ChunkCount", nr.chunk_count.ToString());
                            Xwriter.WriteAttributeString("ChunkSize", nr.chunk_size.ToString());
                            tempoffset = 16 + nr.translation;
                            Xwriter.WriteAttributeString("Translation", tempoffset.ToString());
                            Xwriter.WriteAttributeString("Parent", r.name);
                            Xwriter.WriteAttributeString("PointsToTagType", "sbsp");
                            Xwriter.WriteAttributeString("PointsToTagName", name);
                            Xwriter.WriteAttributeString("TagType", "sbsp");
                            Xwriter.WriteAttributeString("TagName", name);
                            Xwriter.WriteEndElement();
                        }
                    }
                }
            }
            Xwriter.WriteEndElement();
            Xwriter.Close();
        }
        #endregion
    }
    /// <summary>
    /// An offset/size pair read from one chunk; pointer is the chunk's position in the meta.
    /// </summary>
    public class Raw_Data
    {
        public enum Raw_Type
        {
            raw1, raw2
        }
        public MemoryStream ms;
        public int offset, size, pointer;
        public Raw_Data(int Offset, int Size, int Pointer)
        {
            offset = Offset;
            size = Size;
            pointer = Pointer;
        }
        /// <summary>
        /// Copies size bytes from offset in whatever stream br reads. ReadBytes returns fewer bytes
        /// if the stream ends first.
        /// </summary>
        public void Read_To_Memory(ref BinaryReader br, Structure st)
        {
            br.BaseStream.Position = offset;
            ms = new MemoryStream(br.ReadBytes(size));
        }
    }
}
