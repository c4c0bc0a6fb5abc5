/*
 * Lets an object draw itself onto a vdRender and report a DrawStatus.
 */
namespace MiviTro.DrawElements
{
    public interface IDrawable
    {
        MiviTro.Render.vdRender.DrawStatus Draw(MiviTro.Render.vdRender render);


    }
}
