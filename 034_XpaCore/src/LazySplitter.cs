/*
 * Splits a delimited string into LazyString entries, each holding a start, a length and the source
 * string, writes them into a caller-supplied buffer and returns how many it wrote. For a word that
 * begins with a double quote, both its first and last characters are left out.
 */
using Types;

namespace XpaCore
{
    // A lazy way to split serialized item/field/record numbers
    public static class LazySplitter
    {
        public static int LazySplit(this string toSplit, char splitBy, LazyString[] buffer)
        {
            const int initialBufferIndex = 0;
            int bufferIndex = initialBufferIndex;

            int wordStartIndex = 0, wordLength = 0;
            for (int splitStringIndex = 0; splitStringIndex < toSplit.Length; ++splitStringIndex)
            {
                if (toSplit[splitStringIndex] == splitBy)
                {
                    // For example, splitting 1,"ab",3 on ',' writes (0,1), (3,2) and (7,1) and
                    // returns 3.
                    if (toSplit[wordStartIndex] == '"')
                    {
                        ++wordStartIndex;
                        wordLength = splitStringIndex - wordStartIndex - 1;
                    }
                    else
                    {
                        wordLength = splitStringIndex - wordStartIndex;
                    }
                
                    buffer[bufferIndex] = new LazyString(wordStartIndex, wordLength, toSplit);
                
                    ++bufferIndex;
                    wordStartIndex = splitStringIndex + 1;
                }
            }

            //Final record
            if (wordStartIndex < toSplit.Length && toSplit[wordStartIndex] == '"')
            {
                ++wordStartIndex;
                wordLength = toSplit.Length - wordStartIndex - 1;
            }
            else
            {
                wordLength = toSplit.Length - wordStartIndex;
            }

            // One final entry is always written, so an empty string yields a single zero-length
            // entry and the buffer needs one slot more than the number of delimiters.
            buffer[bufferIndex] = new LazyString(wordStartIndex, wordLength, toSplit);
            ++bufferIndex;
            
            return bufferIndex;
        }
    }
}
