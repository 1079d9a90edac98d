/*
 * Lets a vector move the item at an index one place up or down.
 */
namespace ComVectorLib1
{
    public interface IReorderableVector
    {
        void MoveUp(int index);
        void MoveDown(int index);
    }
}
