/*
 * Maps between ID3 genre numbers and genre names using a fixed table of 148 entries, numbered 0 to
 * 147, which is built the first time it is needed. Genre text is accepted either as a number in
 * parentheses such as "(17)" or as a name matched without regard to case. FindGenre turns either
 * form into a number, and the public methods turn that number back into a name, a number string or
 * the full list of names.
 */
using System;
using System.Collections.Generic;

namespace quameVik.CoreFoundation
{
    public static class Mp3Genre
    {
        /// <summary>
        /// Null until GenreTable is first read.
        /// </summary>
        private static Dictionary<int, string> mGenreTable = null;

        /// <summary>
        /// The table is filled on first read and reused after that; setting it to null makes the
        /// next read rebuild it.
        /// </summary>
        private static Dictionary<int, string> GenreTable
        {
            get
            {
                if (mGenreTable == null)
                {
                    mGenreTable = new Dictionary<int, string>();
                    InitGenreTable(mGenreTable);
                }

                return mGenreTable;
            }
            set { mGenreTable = value; }
        }

        /// <summary>
        /// Returns -1 for null or empty text, unparseable numbers and unknown names. The numeric
        /// form is not checked against the table, so "(300)" gives 300.
        /// </summary>
        private static int FindGenre(string text)
        {
            int result = -1;
            if (!string.IsNullOrEmpty(text))
            {
                if (text[0] == '(')
                {
                    // Anything after the closing parenthesis is ignored, so "(17)Rock" gives 17.
                    int closePos = text.IndexOf(')');
                    // closePos > 0 guards the Substring call. Text with no ')' leaves the index
                    // text empty, and "()" gives empty text too; both then fail TryParse.
                    string idx = closePos > 0 ? text.Substring(1, closePos - 1) : string.Empty;
                    // TryParse sets result to 0 on failure, so -1 is restored here.
                    if (!int.TryParse(idx, out result))
                        result = -1;
                }
                else
                {
                    // Linear search over keys 0 to 147; each key must be in the table, or the
                    // indexer throws KeyNotFoundException.
                    for (int index = 0; index < 148; ++index)
                    {
                        string name = GenreTable[index];
                        // Case-insensitive, so "rock" and "ROCK" both give 17; the first match
                        // wins.
                        if (string.Compare(text, name, true) == 0)
                        {
                            result = index;
                            break;
                        }
                    }
                }
            }
            return result;
        }

        public static string GetStyleTextByValue(string value)
        {
            string genre;
            // Returns the name for a known genre and the input itself otherwise: "(17)" and "rock"
            // both give "Rock", while "(300)" and "Unknown" come back unchanged.
            return GenreTable.TryGetValue(FindGenre(value), out genre) ? genre : value;
        }

        /// <summary>
        /// Yields the number as text, or "-1" when the genre is not recognised.
        /// </summary>
        public static string GetStyleIndexByText(string text)
        {
            return FindGenre(text).ToString();
        }

        /// <summary>
        /// No range check: an index outside 0 to 147 makes the dictionary indexer throw
        /// KeyNotFoundException.
        /// </summary>
        public static string GetStyleTextByIndex(int index)
        {
            return GenreTable[index];
        }

        /// <summary>
        /// Walks keys upward from 0 and stops at the first missing one, so names after a gap in the
        /// numbering would not be returned; empty names are skipped. With the current table this
        /// yields all 148 names in number order.
        /// </summary>
        public static string[] GetStyleTexts()
        {
            var texts = new List<string>();
            int i = 0;
            while (GenreTable.ContainsKey(i))
            {
                string genre = GenreTable[i];
                // The index advances before the empty-name check, so the continue cannot revisit
                // the same key.
                i++;
                if (string.IsNullOrEmpty(genre))
                    continue;

                texts.Add(genre);
            }

            return texts.ToArray();
        }

        #region "InitGenreTable"
        /// <summary>
        /// The numbers follow the ID3v1 genre list. FindGenre's loop bound of 148 and
        /// GetStyleTexts' walk from 0 both depend on the keys staying consecutive from 0.
        /// </summary>
        private static void InitGenreTable(Dictionary<int, string> table)
        {
            table.Add(0, "Blues");
            table.Add(1, "Classic Rock");
            table.Add(2, "Country");
            table.Add(3, "Dance");
            table.Add(4, "Disco");
            table.Add(5, "Funk");
            table.Add(6, "Grunge");
            table.Add(7, "Hip - Hop");
            table.Add(8, "Jazz");
            table.Add(9, "Metal");
            table.Add(10, "New Age");
            table.Add(11, "Oldies");
            table.Add(12, "Other");
            table.Add(13, "Pop");
            table.Add(14, "R&B");
            table.Add(15, "Rap");
            table.Add(16, "Reggae");
            table.Add(17, "Rock");
            table.Add(18, "Techno");
            table.Add(19, "Industrial");
            table.Add(20, "Alternative");
            table.Add(21, "Ska");
            table.Add(22, "Death Metal");
            table.Add(23, "Pranks");
            table.Add(24, "Soundtrack");
            table.Add(25, "Euro - Techno");
            table.Add(26, "Ambient");
            table.Add(27, "Trip - Hop");
            table.Add(28, "Vocal");
            table.Add(29, "Jazz + Funk");
            table.Add(30, "Fusion");
            table.Add(31, "Trance");
            table.Add(32, "Classical");
            table.Add(33, "Instrumental");
            table.Add(34, "Acid");
            table.Add(35, "House");
            table.Add(36, "Game");
            table.Add(37, "Sound Clip");
            table.Add(38, "Gospel");
            table.Add(39, "Noise");
            table.Add(40, "Alt. Rock");
            table.Add(41, "Bass");
            table.Add(42, "Soul");
            table.Add(43, "Punk");
            table.Add(44, "Space");
            table.Add(45, "Meditative");
            table.Add(46, "Instrum. Pop");
            table.Add(47, "Instrum. Rock");
            table.Add(48, "Ethnic");
            table.Add(49, "Gothic");
            table.Add(50, "Darkwave");
            table.Add(51, "Techno - Indust.");
            table.Add(52, "Electronic");
            table.Add(53, "Pop - Folk");
            table.Add(54, "Eurodance");
            table.Add(55, "Dream");
            table.Add(56, "Southern Rock");
            table.Add(57, "Comedy");
            table.Add(58, "Cult");
            table.Add(59, "Gangsta Rap");
            table.Add(60, "Top 40");
            table.Add(61, "Christian Rap");
            table.Add(62, "Pop/Funk");
            table.Add(63, "Jungle");
            table.Add(64, "Native American");
            table.Add(65, "Cabaret");
            table.Add(66, "New Wave");
            table.Add(67, "Psychedelic");
            table.Add(68, "Rave");
            table.Add(69, "Showtunes");
            table.Add(70, "Trailer");
            table.Add(71, "Lo - Fi");
            table.Add(72, "Tribal");
            table.Add(73, "Acid Punk");
            table.Add(74, "Acid Jazz");
            table.Add(75, "Polka");
            table.Add(76, "Retro");
            table.Add(77, "Musical");
            table.Add(78, "Rock 'n' Roll");
            table.Add(79, "Hard Rock");
            table.Add(80, "Folk");
            table.Add(81, "Folk-Rock");
            table.Add(82, "National Folk");
            table.Add(83, "Swing");
            table.Add(84, "Fast Fusion");
            table.Add(85, "Bebob");
            table.Add(86, "Latin");
            table.Add(87, "Revival");
            table.Add(88, "Celtic");
            table.Add(89, "Bluegrass");
            table.Add(90, "Avantgarde");
            table.Add(91, "Gothic Rock");
            table.Add(92, "Progressive Rock");
            table.Add(93, "Psychedelic Rock");
            table.Add(94, "Symphonic Rock");
            table.Add(95, "Slow Rock");
            table.Add(96, "Big Band");
            table.Add(97, "Chorus");
            table.Add(98, "Easy Listening");
            table.Add(99, "Acoustic");
            table.Add(100, "Humour");
            table.Add(101, "Speech");
            table.Add(102, "Chanson");
            table.Add(103, "Opera");
            table.Add(104, "Chamber Music");
            table.Add(105, "Sonata");
            table.Add(106, "Symphony");
            table.Add(107, "Booty Brass");
            table.Add(108, "Primus");
            table.Add(109, "Porn Groove");
            table.Add(110, "Satire");
            table.Add(111, "Slow Jam");
            table.Add(112, "Club");
            table.Add(113, "Tango");
            table.Add(114, "Samba");
            table.Add(115, "Folklore");
            table.Add(116, "Ballad");
            table.Add(117, "Power Ballad");
            table.Add(118, "Rythmic Soul");
            table.Add(119, "Freestyle");
            table.Add(120, "Duet");
            table.Add(121, "Punk Rock");
            table.Add(122, "Drum Solo");
            table.Add(123, "A capela");
            table.Add(124, "Euro - House");
            table.Add(125, "Dance Hall");
            table.Add(126, "Goa");
            table.Add(127, "Drum & Bass");
            table.Add(128, "Club House");
            table.Add(129, "Hardcore");
            table.Add(130, "Terror");
            table.Add(131, "Indie");
            table.Add(132, "BritPop");
            table.Add(133, "Negerpunk");
            table.Add(134, "Polsk Punk");
            table.Add(135, "Beat");
            table.Add(136, "Christian Gangsta Rap");
            table.Add(137, "Heavy Metal");
            table.Add(138, "Black Metal");
            table.Add(139, "Crossover");
            table.Add(140, "Contemporary Christian");
            table.Add(141, "Christian Rock");
            table.Add(142, "Merengue");
            table.Add(143, "Salsa");
            table.Add(144, "Thrash Metal");
            table.Add(145, "Anime");
            table.Add(146, "JPop");
            table.Add(147, "SynthPop");
        }
        #endregion
    }
}
