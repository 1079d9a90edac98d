/*
 * Declares the contract for rendering one input file path into one output file path.
 */
namespace XpaCore.XslFoGenerator {
    public interface IFonetDriver {
        void Render(string inputFile, string outputFile);
    }
}
