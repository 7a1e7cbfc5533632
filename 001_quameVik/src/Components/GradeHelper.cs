/*
 * Converts between levels, scores and fractions for the grade bars: GetScore maps a level 0–6 to a
 * percentage, GetPersent turns that into a 0–1 fraction, and CacGrade counts started blocks of 120
 * in a score.
 */
using System;

using System.Drawing;

namespace quameVik.Components
{
    public class GradeHelper
    {
        /// <summary>
        /// The argument goes to GetScore as a level, so 4 gives 65 / 100 = 0.65, and any value
        /// outside 0–6 gives 0.
        /// </summary>
        public static float GetPersent(int score)
        {
            return GetScore((int)score) / (float)100;
        }

        public static void DrawGradeImage(Graphics g
            , Rectangle rect
            , int curGrade
            , System.Drawing.Image imgCrown
            , System.Drawing.Image imgSun
            , System.Drawing.Image imgMoon
            , System.Drawing.Image imgStar)
        {
        }

        /// <summary>
        /// Floating division then Ceiling counts started blocks of 120: 250 gives 3, 240 gives 2, 0
        /// gives 0.
        /// </summary>
        public static double CacGrade(int score)
        {
            return System.Math.Ceiling(score / 120.0);
        }

        public static int GetScore(int grade)
        {
            int rel = 0;
            switch (grade)
            {
                case 0:
                    break;
                case 1:
                    rel = 30;
                    break;
                case 2:
                    rel = 40;
                    break;
                case 3:
                    rel = 50;
                    break;
                case 4:
                    rel = 65;
                    break;
                case 5:
                    rel = 85;
                    break;
                case 6:
                    rel = 100;
                    break;
            }

            return rel;
        }

    }
}
